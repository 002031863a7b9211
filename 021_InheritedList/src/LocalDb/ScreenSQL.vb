' Builds the text payload for one list screen for one user. It reads the screen definition, the
' screen's column definitions and the user's chosen columns from two SQL connections. It then
' builds a SELECT over the user's columns, runs it on a connection that a GetDatabaseConnection
' event handler supplies, and serializes a header, the data rows and a totals row into one
' delimited string exposed by FullData. ProcessHeaderData drives this, reloading metadata in a
' fixed order only when column settings have changed. The nested ScreenField class holds one
' column's metadata and decodes display flags from a digit-string type code.
' GetPreEditUserScreenFields and SetPreEditUserScreenFields read and rewrite the user's column
' list for an editor.
Imports System.Text
Imports Infrastructure

Namespace LocalDb
Public Class ScreenSQL

    ''' <summary>
    ''' Written into the USFModeId column of every UserScreenFields row this class inserts, through
    ''' both GetUserScreenFieldsQuery and GetUserScreenFieldsInsertCommand.
    ''' </summary>
    Private THICK_CLIENT As Integer = 1
    Private mstrScreenQuery As String
    ''' <summary>
    ''' Count of records in the last data string, including the totals row that GetDataString
    ''' appends. SetHeader writes it and the same count minus one into the header.
    ''' </summary>
    Private mintDataRows As Integer
    Private mstrDataString As String
    Private mstrReturnString As String
    Private mlngUsId As Long
    Private mintScreenId As Long
    Private mobjScreensConn As SqlClient.SqlConnection
    Private mobjUserScreenFieldsConn As SqlClient.SqlConnection
    ''' <summary>
    ''' Screen field ids gathered by the RemoveUserScreenFields setter, with no duplicates.
    ''' DontShow_UserScreenField is the only method that reads it. It stays Nothing until the first
    ''' successful match.
    ''' </summary>
    Private mobjRemoveSFIDs As ArrayList
    ''' <summary>
    ''' Set by GetScreenData only when the screen row's table has an SCRSUMMARYTYPE column. When
    ''' that column is absent, mblnsummaryType keeps whatever the SummaryType property last set.
    ''' </summary>
    Private mblnSummaryTypeIsPresent As Boolean
    ''' <summary>
    ''' Decides in GetScreenFieldsData whether each field's SFAggregateFunction is read. When false,
    ''' every field gets an empty function type and GetDataString accumulates no column totals.
    ''' </summary>
    Private mblnsummaryType As Boolean
    Private mblnAggregateFunctionIsPresent As Boolean
    ''' <summary>
    ''' Starts empty so that the first GetScreenData call always queries. After a load it holds the
    ''' screen's FROM expression, already upper-cased and rewritten by
    ''' ConvertFunctionsToSqliteFormat.
    ''' </summary>
    Private mstrSCRTable As String = ""
    Private mstrSCRWhereClause As String
    Private mstrHeaderPartial As String
    Private mstrHeaderFull As String
    ''' <summary>
    ''' Every field defined for the screen, keyed by the raw field-id value taken from the data row.
    ''' GetUserScreenFieldsData, GetScreenQuery, GetDataString and GetPreEditUserScreenFields look
    ''' up base definitions here by SFId.
    ''' </summary>
    Private mobjScreenFieldsHashColl As New Hashtable
    ''' <summary>
    ''' Every field defined for the screen, in position order. GetPreEditUserScreenFields and
    ''' FillDataInUserScreenFieldsTable iterate this list, while the hash above serves lookups by
    ''' id.
    ''' </summary>
    Private mobjScreenFieldsColl As New ScreenFieldsArraylistSQL
    ''' <summary>
    ''' The user's visible columns in display order. This order ties together the SELECT list, the
    ''' DataTable columns, the header strings and each serialized row, so all four must be rebuilt
    ''' from the same list.
    ''' </summary>
    Private mobjUserScreenFieldsColl As New ArrayList
    ''' <summary>
    ''' One string-typed column per user column, plus four extra columns on the net-position view.
    ''' GetHeaderInfo rebuilds the columns; GetDataString clears and refills the rows on every
    ''' query.
    ''' </summary>
    Private mobjDtResult As New System.Data.DataTable
    ''' <summary>
    ''' Subtracted from the DataTable column count to give the last column index that GetDataString
    ''' serializes. With the default 1 and n columns, the loop runs 0 to n-1. On the net-position
    ''' view it is 5 and the count is n+4, so the four extra sum columns are never serialized.
    ''' </summary>
    Private mintDtTblLastColIndx As Int16 = 1

    ''' <summary>
    ''' The handler sets the connection ByRef for the given screen id. If no handler assigns one,
    ''' ProcessHeaderData sends an empty data section.
    ''' </summary>
    Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SqlClient.SqlConnection, ByVal pintScreenId As Integer)

    ''' <summary>
    ''' Shared by all instances and true by default. It makes GetScreenData and GetScreenFieldsData
    ''' query again on every call, so their cached-data shortcuts apply only once it is set to
    ''' false.
    ''' </summary>
    Public Shared gbln_ForceFullDatabase_Search As Boolean = True

    ''' <summary>
    ''' Column order of the UserScreenFields records exchanged with the editor.
    ''' SetPreEditUserScreenFields and GetUserScreenFieldsQuery use these members as array indexes,
    ''' and the order matches the column list of the INSERT statements.
    ''' </summary>
    Private Enum UserScreenFields
        USFID '0
        USFUSID '1
        USFModeId '2
        USFSCRID '3
        USFSFID '4
        USFPosition '5
        USFCreatedBy '6
        USFCreatedAt '7
        USFLastUpdatedBy '8
        USFLastUpdatedAt '9
        USFFIELD1 '10
        USFFIELD2 '11
        USFFIELD3 '12
        USFFIELD4 '13
        USFROWSTATE '14
    End Enum

    ''' <summary>
    ''' Shared across every instance; each constructor call replaces both references with
    ''' GetInstance results. GetValue locks on mobjUtilityScrip, so concurrent calls from different
    ''' screens are serialized through it.
    ''' </summary>
    Shared mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Shared mobjUtilityScrip As Utilities.UtilitiesHelper.UtilityScritSql

    ''' <summary>
    ''' Stores the identity and both connections and opens them through the shared helper. It loads
    ''' no metadata; that happens lazily through the properties or ProcessHeaderData.
    ''' </summary>
    Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SqlClient.SqlConnection, ByRef pobjUserScreenFieldConn As SqlClient.SqlConnection)
        mlngUsId = plngUsId
        mintScreenId = pintScreenId
        mobjScreensConn = pobjScreensConn
        mobjUserScreenFieldsConn = pobjUserScreenFieldConn
        Call Utilities.LocalDbUtilitySQL.OpenDatabase(mobjScreensConn, "Screens_Express", CStr(False))
        Call Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, "UserScreenFields_Express", CStr(False), "")
        mobjUtilityScrip = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
        mobjUtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    End Sub

    ''' <summary>
    ''' Must be set before ProcessHeaderData is called with a RecordHelper.
    ''' GetBroadcastMessageToListViewRecord uses this map to find each column's field position in
    ''' the broadcast record.
    ''' </summary>
    Public WriteOnly Property NameLocationMap() As Hashtable
        Set(ByVal plobjNameLocationMap As Hashtable)
            mobjNameLocationMap = plobjNameLocationMap
        End Set
    End Property

    ''' <summary>
    ''' Starts true so the first ProcessHeaderData call loads all metadata. ProcessHeaderData clears
    ''' it after a reload, and ColumnSettingChanged sets it again to force the next reload.
    ''' </summary>
    Public mblnColumnsSettings_Changed As Boolean = True

    Public Sub ColumnSettingChanged()
        mblnColumnsSettings_Changed = True
    End Sub

    ''' <summary>
    ''' GetScreenData overwrites this whenever the screen row carries SCRSUMMARYTYPE, so a value set
    ''' here lasts only until the next reload of a screen that has that column.
    ''' </summary>
    Public Property SummaryType() As Boolean
        Get
            Return mblnsummaryType
        End Get
        Set(ByVal value As Boolean)
            mblnsummaryType = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the screen and field definitions on first use when the list is empty. Because the
    ''' force-reload flag is on by default, a call that triggers loading rebuilds both collections
    ''' from the database.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 Then
                Call Me.GetScreenData()
                Call Me.GetScreenFieldsData()
            End If

            Return mobjScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' Triggers the same lazy load as ScreenFieldsArray. The hash is rebuilt together with the
    ''' list, so both always come from the same load.
    ''' </summary>
    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            If mobjScreenFieldsHashColl Is Nothing OrElse mobjScreenFieldsHashColl.Count = 0 Then
                Call Me.GetScreenData()
                Call Me.GetScreenFieldsData()
            End If

            Return mobjScreenFieldsHashColl
        End Get
    End Property

    ''' <summary>
    ''' Shared accessor for the EMS helper that GetValue and GetValueForSpecialFields use. The
    ''' constructor overwrites whatever is assigned here with the helper's own instance.
    ''' </summary>
    Public Shared Property UtilityEMS() As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return mobjUtilityEMS
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
            mobjUtilityEMS = value
        End Set
    End Property

    ''' <summary>
    ''' Matches the given text against each field's display name, trimmed and compared without case,
    ''' and records the SFId of the first match. For example, " qty " matches a display name of
    ''' "Qty". If nothing matches, lintSFId stays 0 and nothing is added.
    ''' </summary>
    Public WriteOnly Property RemoveUserScreenFields() As String
        Set(ByVal value As String)
            Try
                Dim lintSFId As Integer
                ' Going through ScreenFieldsHash rather than the field directly means the
                ' definitions load first if they are still empty.
                Dim lenuFields As IDictionaryEnumerator = Me.ScreenFieldsHash.GetEnumerator()
                Dim lstrFieldName As String
                Dim lobjSF As DictionaryEntry

                While lenuFields.MoveNext()
                    lstrFieldName = value.Trim.ToUpper()
                    lobjSF = lenuFields.Current
                    If lstrFieldName = CType(lobjSF.Value, ScreenField).DisplayName.Trim.ToUpper() Then
                        lobjSF = lenuFields.Current
                        lintSFId = CType(lobjSF.Value, ScreenField).SFId
                        Exit While
                    End If
                End While

                ' An SFId of 0 doubles as "no match", so a field whose real id is 0 could never be
                ' recorded.
                If lintSFId > 0 Then
                    If mobjRemoveSFIDs Is Nothing Then mobjRemoveSFIDs = New ArrayList
                    If mobjRemoveSFIDs.Contains(lintSFId) = False Then
                        Call mobjRemoveSFIDs.Add(lintSFId)
                    End If
                End If
            Catch ex As Exception
                ' Errors, including a field with a Nothing display name, are only logged; the
                ' setter never throws to its caller.
                Call Logger.WriteLog("Error while Collecting SFID to Remove" & ex.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns the string built by the last successful ProcessHeaderData call. If that call failed
    ''' partway, the earlier result stays in place.
    ''' </summary>
    Public ReadOnly Property FullData() As String
        Get
            Return mstrReturnString
        End Get
    End Property

    ''' <summary>
    ''' Prefixes the partial header with the status and counts. For 3 data rows plus the totals row
    ''' over 5 columns, mintDataRows is 4 and the result is "0||4|5|3~" followed by the names,
    ''' formats, widths and positions from GetHeaderInfo. The broadcast path sets mintDataRows to 1,
    ''' which gives "0||1|5|0~".
    ''' </summary>
    Private Function SetHeader() As Boolean
        Dim lobjHeader As New Text.StringBuilder
        lobjHeader.Append(0)

        lobjHeader.Append("||")
        lobjHeader.Append(mintDataRows)

        lobjHeader.Append("|")
        lobjHeader.Append(mobjUserScreenFieldsColl.Count) '加载显示的列数=screenfields条数
        lobjHeader.Append("|")
        lobjHeader.Append(mintDataRows - 1)
        lobjHeader.Append("~")

        lobjHeader.Append(mstrHeaderPartial)
        mstrHeaderFull = lobjHeader.ToString
        Return True
    End Function

    ''' <summary>
    ''' Main entry point. It reloads metadata when column settings have changed. Then it either
    ''' queries the screen's data or turns a single broadcast record into one row, and stores
    ''' header~data in FullData. A where clause, when given, is ANDed with the screen's own where
    ''' clause in GetScreenQuery.
    ''' </summary>
    Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        'pstrWhereClause為ScriptIds的判斷條件，格式為:SCRIPTID = 'TCS'  AND EXCHANGEID = 'NSE'  AND SEQNO = '0'
        Dim lobjDatabaseConn As SqlClient.SqlConnection = Nothing
        Try
            If mblnColumnsSettings_Changed Then
                ' GetScreenData must run first because it sets the summary flag that
                ' GetScreenFieldsData reads. It returns false when it skipped loading or failed,
                ' and the field load is skipped with it.
                If Me.GetScreenData() Then
                    Call Me.GetScreenFieldsData()
                End If

                ' Seeds the default columns only when the user has no live rows for this screen.
                ' This keeps the GetUserScreenFieldsData call below from leaving the list empty.
                If Me.IsDataInUserScreenFields = False Then
                    Call FillDataInUserScreenFieldsTable()
                End If

                Call Me.GetUserScreenFieldsData()
                ' GetHeaderInfo reads mobjUserScreenFieldsColl, so it must follow
                ' GetUserScreenFieldsData. Clearing the changed flag only after both steps means
                ' an exception before this point retries the reload on the next call.
                Call Me.GetHeaderInfo()
                mblnColumnsSettings_Changed = False
            End If

            '执行已经定义好的总的查询语句
            If pobjRecordHelper Is Nothing Then
                mstrScreenQuery = ""
                mstrScreenQuery = Me.GetScreenQuery(pstrWhereClause)  '得到表里的字符串
                ' The query is built before the connection is requested. If the handler leaves the
                ' connection as Nothing, the data section is empty but the header is still
                ' produced.
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)

                mstrDataString = ""
                If Not lobjDatabaseConn Is Nothing Then
                    '得到查询得到的所有Scripts Info
                    mstrDataString = Me.GetDataString(lobjDatabaseConn)
                Else
                    mstrDataString = ""
                End If
            Else
                ' A broadcast record always gives exactly one row and no totals row, so the row
                ' count is fixed at 1 here instead of being counted.
                mstrDataString = Me.GetBroadcastMessageToListViewRecord(pobjRecordHelper)
                mintDataRows = 1

            End If

            Call SetHeader()

            ' The header itself ends with the partial header, so the final layout is status and
            ' counts, then "~", the four header lists, "~", and the data rows.
            mstrReturnString = mstrHeaderFull & "~" & mstrDataString

        Catch Excep As Exception
            ' Any failure leaves mstrReturnString untouched, so FullData keeps returning the
            ' previous result.
            Call Logger.WriteLog(" Error in ProcessData() : " & Excep.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Set through the write-only NameLocationMap property; maps upper-cased column names to field
    ''' positions held as strings.
    ''' </summary>
    Dim mobjNameLocationMap As Hashtable

    ''' <summary>
    ''' Builds one pipe-separated row in user-column order from a single broadcast record. Each
    ''' column's display name, or its Name when the display name is blank, is upper-cased and looked
    ''' up in the name map. The value is then read from record 0 at the mapped position. Unlike
    ''' GetDataString, no pipe follows the last column, so n columns give n-1 pipes.
    ''' </summary>
    Private Function GetBroadcastMessageToListViewRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim lintCntr As Int16
        Dim lstrBroadcastMessage As New System.Text.StringBuilder
        Dim lstrColName As String
        Dim lstrLocation As String

        lintCntr = mobjUserScreenFieldsColl.Count - 1  '显示的列数

        For lintIndex As Integer = 0 To lintCntr
            Try
                lstrColName = CType(mobjUserScreenFieldsColl(lintIndex), ScreenField).DisplayName.ToUpper()  '每一个显示列的字段名称
                If lstrColName Is Nothing OrElse lstrColName.Trim.Length = 0 Then   '如果空就取字段的表里的Name
                    lstrColName = CType(mobjUserScreenFieldsColl(lintIndex), ScreenField).Name.ToUpper
                End If
                ' A Hashtable returns Nothing for a missing key, so a column that is not in the
                ' map yields an empty value rather than an error.
                lstrLocation = mobjNameLocationMap(lstrColName.ToUpper)  'NameLocationMap一个Hashtable,Key是ScreenField里的Name大写，Value是字段在Arraylist的位置
                ' A position of 0 or less is treated as unmapped and gives an empty cell. A
                ' non-numeric position makes CInt throw, which is logged, and that column's value
                ' and separator are skipped.
                If lstrLocation IsNot Nothing AndAlso lstrLocation.Trim.Length > 0 AndAlso CInt(lstrLocation) > 0 Then
                    lstrBroadcastMessage.Append(pobjRecordHelper.getField(0, lstrLocation))  '0代表只有一行
                Else
                    lstrBroadcastMessage.Append("")
                End If

                If lintIndex <> lintCntr Then
                    lstrBroadcastMessage.Append("|")
                End If
            Catch ex As Exception
                Call Logger.WriteLog(" Error in GetBroadcastMessageToListViewRecord while constructing Message " & ex.Message)
            End Try
        Next

        Return lstrBroadcastMessage.ToString
    End Function

    ''' <summary>
    ''' For each collected id, removes the first user column with that SFId. Exit For right after
    ''' RemoveAt stops the inner loop before it can index past the shortened list, so duplicate
    ''' columns with the same id lose only one entry per pass.
    ''' </summary>
    Private Sub DontShow_UserScreenField()

        If Not Me.mobjUserScreenFieldsColl Is Nothing Then
            If Not Me.mobjRemoveSFIDs Is Nothing Then
                Dim lintCntrSFIDs As Integer
                Dim lintCntrUSFs As Integer

                For lintCntrSFIDs = 0 To Me.mobjRemoveSFIDs.Count - 1
                    For lintCntrUSFs = 0 To Me.mobjUserScreenFieldsColl.Count - 1

                        If CType(Me.mobjUserScreenFieldsColl(lintCntrUSFs), ScreenField).SFId = Me.mobjRemoveSFIDs(lintCntrSFIDs) Then
                            Me.mobjUserScreenFieldsColl.RemoveAt(lintCntrUSFs)
                            Exit For
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds four parallel lists of display names, format codes, widths and positions, separated
    ''' by RecordDelimiter. It also recreates the DataTable columns in the same order, so that
    ''' GetDataString can copy reader values by position.
    ''' </summary>
    Private Sub GetHeaderInfo()
        Dim lintCntr As Integer
        Dim lstrDisplayNames As New StringBuilder
        Dim lstrFormatInfo As New StringBuilder
        Dim lstrWidths As New StringBuilder
        Dim lstrPositions As New StringBuilder
        Dim lobjRetString As New StringBuilder
        Dim lobjScreenField As ScreenField
        Dim lintUserScreenFieldsCnt As Integer

        lintUserScreenFieldsCnt = mobjUserScreenFieldsColl.Count
        ' Columns are cleared first, so the count check below adds one column per user field until
        ' the count matches the number of user fields.
        If Not mobjDtResult Is Nothing Then
            mobjDtResult.Columns.Clear()
        End If
        For lintCntr = 0 To lintUserScreenFieldsCnt - 1
            Try
                lobjScreenField = mobjUserScreenFieldsColl(lintCntr)
                Call lstrDisplayNames.Append(lobjScreenField.DisplayName)
                Call lstrFormatInfo.Append(lobjScreenField.FormatInfo)
                Call lstrWidths.Append(lobjScreenField.Width)
                Call lstrPositions.Append(lobjScreenField.Position)    '添加一个POSITION字段
                If lintUserScreenFieldsCnt - 1 <> lintCntr Then
                    Call lstrDisplayNames.Append(ScreensConstants.DisplayColumnNamesConstants.RecordDelimiter)
                    Call lstrFormatInfo.Append(ScreensConstants.DisplayColumnNamesConstants.RecordDelimiter)
                    Call lstrWidths.Append(ScreensConstants.DisplayColumnNamesConstants.RecordDelimiter)
                    Call lstrPositions.Append(ScreensConstants.DisplayColumnNamesConstants.RecordDelimiter)
                End If
                ' A DataColumnCollection rejects duplicate names. A repeated display name
                ' therefore throws here and is logged, and the table ends up with fewer columns
                ' than there are user fields, even though the header strings still list every
                ' field.
                If mobjDtResult.Columns.Count <> lintUserScreenFieldsCnt Then
                    Call mobjDtResult.Columns.Add(lobjScreenField.DisplayName, GetType(System.String))
                End If

            Catch ex As Exception
                Call Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
            End Try
        Next
        '对于表示持仓的特殊处理,表示持仓有四个字段需要求和,但显示的时候没有列，所以只能在最后又加了一列
        If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
            mobjDtResult.Columns.Add("SDBuyQuantity", GetType(System.String))
            mobjDtResult.Columns.Add("SDBuyAmount", GetType(System.String))
            mobjDtResult.Columns.Add("SDSellAmount", GetType(System.String))
            mobjDtResult.Columns.Add("SDSellQuantity", GetType(System.String))
            mintDtTblLastColIndx = 5
        End If

        ' Joins the four lists with "~" into names~formats~widths~positions. SetHeader later
        ' prefixes this with the status and counts.
        lobjRetString.Append(lstrDisplayNames.ToString)

        lobjRetString.Append("~")
        lobjRetString.Append(lstrFormatInfo.ToString)

        lobjRetString.Append("~")
        lobjRetString.Append(lstrWidths.ToString)

        lobjRetString.Append("~")
        lobjRetString.Append(lstrPositions.ToString)
        mstrHeaderPartial = lobjRetString.ToString

    End Sub

    ''' <summary>
    ''' Runs mstrScreenQuery, copies every row into mobjDtResult, and serializes the rows in
    ''' user-column order. Rows are separated by "~" and each field is followed by "|". It keeps
    ''' running totals per column for the fields that have an aggregate function, and appends a
    ''' totals row. It returns an empty string on any unhandled failure.
    ''' </summary>
    Private Function GetDataString(ByRef pobjDatabaseConn As SqlClient.SqlConnection) As String  ' Screen Wathe Data

        Dim lstrFinalData As String


        Dim larrPreviousValue() As String   '存放每一列统计之后的值容器
        Dim larrAvg() As Integer
        Dim larrAvgCount() As Integer
        Dim lintTotalCols As Integer
        Dim lintCounter As Short
        Dim lintCounterTotal As Integer
        Dim lintSegmntNameIndex As Integer
        Dim lintInstrumentNameIndex As Integer

        Dim lobjSqlCmd As sqlclient.sqlcommand
        Dim lobjSqlReader As sqlclient.sqlDataReader = Nothing
        Dim dr As System.Data.DataRow
        Dim lintCntr As Integer
        Dim lobjScreenField As ScreenField
        Dim lobjStringBuilder As New StringBuilder
        Dim lobjDataRowCol As Data.DataRowCollection

        ' ReDim takes an upper bound, so each array has Count+1 slots, indexed by user-column
        ' position.
        ReDim larrPreviousValue(mobjUserScreenFieldsColl.Count)
        ReDim larrAvg(mobjUserScreenFieldsColl.Count)
        ReDim larrAvgCount(mobjUserScreenFieldsColl.Count)
        Dim lobjhash As Hashtable = New Hashtable

        Try

            SyncLock pobjDatabaseConn	'防止出现System.InvalidOperationException: There is already an open DataReader associated with this Connection which must be closed first.
                Try
                    lobjSqlCmd = pobjDatabaseConn.CreateCommand()
                    lobjSqlCmd.CommandText = mstrScreenQuery
                    lobjSqlReader = lobjSqlCmd.ExecuteReader
                    ' Clearing inside the lock removes the previous query's rows, so only rows
                    ' from this run are serialized.
                    mobjDtResult.Rows.Clear()

                    If lobjSqlReader IsNot Nothing Then
                        While lobjSqlReader.Read()
                            dr = mobjDtResult.NewRow()
                            ' Values are copied by position, which relies on the SELECT list,
                            ' built from the same user-column order as the table, lining up with
                            ' the DataTable columns. If the reader has more fields than the table,
                            ' the assignment throws; reading stops, and the rows already added are
                            ' kept.
                            For lintCounter = 0 To lobjSqlReader.FieldCount - 1
                                dr(lintCounter) = (lobjSqlReader.GetValue(lintCounter))
                            Next

                            mobjDtResult.Rows.Add(dr)
                        End While
                    End If
                Catch ex As Exception
                    Logger.WriteLog("Error in GetDataString() while reading screen data : " & ex.Message)
                Finally
                    If lobjSqlReader IsNot Nothing Then
                        lobjSqlReader.Close()
                    End If
                    lobjSqlReader = Nothing
                End Try
            End SyncLock
            lobjDataRowCol = mobjDtResult.Rows

            ' Example: 5 user columns give a count of 5 and an end index of 5-1 = 4. The
            ' net-position view has 9 columns and an offset of 5, so the end index is again 4.
            lintTotalCols = mobjDtResult.Columns.Count - mintDtTblLastColIndx
            Me.mintDataRows = 0


            ' Built once per call and refilled for every row, so an index can appear more than
            ' once; it is only tested with Contains.
            Dim larrForTrades As New ArrayList
            If lobjDataRowCol IsNot Nothing Then
                For Each r1 As Data.DataRow In lobjDataRowCol
                    If lobjStringBuilder.Length > 0 Then
                        lobjStringBuilder.Append("~")
                    End If

                    ' First pass over the row's columns. On the order, trade and net-position
                    ' screens it copies a Field3 of "4" from the base definition onto the user
                    ' column and records that column for the segment rules below. It also finds
                    ' the segment and instrument columns by name; if either is missing, its index
                    ' stays 0.
                    For lintCntr = 0 To lintTotalCols
                        lobjScreenField = mobjUserScreenFieldsColl(lintCntr)
                        If lobjScreenField IsNot Nothing Then
                            If (lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_ORDER OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_TRADES OrElse lobjScreenField.SCRID = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION) Then
                                Dim lobjBaseField As ScreenField = mobjScreenFieldsHashColl(lobjScreenField.SFId)
                                ' Field3 is the formatting argument passed to GetFormattedValue.
                                ' Restoring "4" from the base definition at the start of each row
                                ' undoes a change made to the shared ScreenField object while the
                                ' previous row was processed.
                                If lobjBaseField IsNot Nothing AndAlso lobjBaseField.Field3 = "4" Then
                                    lobjScreenField.Field3 = "4"
                                End If
                                If lobjScreenField.Field3 = "4" Then
                                    larrForTrades.Add(lintCntr)
                                End If
                            End If
                            If lobjScreenField.Name.Trim().ToUpper = "$SEGMENT$" Then
                                lintSegmntNameIndex = lintCntr
                            End If
                            If lobjScreenField.Name.IndexOf("Instrument") > -1 Then
                                lintInstrumentNameIndex = lintCntr
                            End If
                        End If
                    Next


                    ' When the row's segment is not futures, every tracked column is switched to
                    ' Field3 2 for this row. When it is futures, only instruments other than
                    ' FUTCUR and FUTIRD go on to the second rule. A DBNull in either column makes
                    ' the cast throw, which ends the whole call in the outer catch.
                    If CType(r1(lintSegmntNameIndex), String) <> Constants.General.SGT_FUTURES_VALUE Then   'other segment ; segment is not futures
                        For lintCntr = 0 To lintTotalCols
                            If larrForTrades IsNot Nothing AndAlso larrForTrades.Contains(lintCntr) Then
                                lobjScreenField = mobjUserScreenFieldsColl(lintCntr)
                                lobjScreenField.Field3 = 2
                            End If
                        Next
                    ElseIf CType(r1(lintInstrumentNameIndex), String).Trim.ToUpper <> "FUTCUR" AndAlso CType(r1(lintInstrumentNameIndex), String).Trim.ToUpper <> "FUTIRD" Then
                        ' Only tracked columns whose Field3 is not already "4" are changed.
                        ' Because Field3 is on the shared ScreenField object, the change carries
                        ' into later rows unless the restore step above puts "4" back.
                        For lintCntr = 0 To lintTotalCols
                            If larrForTrades IsNot Nothing AndAlso larrForTrades.Contains(lintCntr) Then
                                lobjScreenField = mobjUserScreenFieldsColl(lintCntr)
                                If CDbl(lobjScreenField.Field3) <> 4 Then
                                    lobjScreenField.Field3 = 2
                                End If
                            End If
                        Next
                    End If

                    ' Second pass: emits each cell and updates the column totals. A name beginning
                    ' with "$" marks a computed field that is decoded by GetValueForSpecialFields;
                    ' every other field is formatted from its data type, precision and Field3.
                    For lintCntr = 0 To lintTotalCols   '将每一行的每一个字段都传入
                        lobjScreenField = mobjUserScreenFieldsColl(lintCntr)

                        If lobjScreenField IsNot Nothing Then

                            If lobjScreenField.Name.StartsWith("$") Then
                                lobjStringBuilder.Append(GetValueForSpecialFields(lobjScreenField, r1(lintCntr)))
                            Else
                                lobjStringBuilder.Append(Utilities.LocalDbUtilitySQL.GetFormattedValue((r1(lintCntr)), lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                            End If

                            ' Each cell's aggregate work has its own try, so one bad value is
                            ' logged and the row continues, with only that column's total possibly
                            ' wrong.
                            Try

                                Dim lstrFunctionType As String
                                Dim ldblAggregateValue As Double
                                Dim ldblValue As Double
                                Dim ldblPreviousValue As Double

                                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToUpper()
                                lstrFunctionType = lobjScreenField.FunctionType.ToUpper()
                                If lstrFunctionType IsNot Nothing Then
                                    ' Replace strips every "$" in the name, so "$SUM$" becomes
                                    ' "SUM" before the check below.
                                    If lstrFunctionType.StartsWith("$") Then
                                        lstrFunctionType = lstrFunctionType.Replace("$", "")  '将字符串后面的美元符号去掉
                                    End If
                                    '字符串后缀大写的函数有SUM AVG COUNT MIN MAX
                                    If lstrFunctionType.Trim.ToUpper = "SUM" OrElse lstrFunctionType.Trim.ToUpper = "AVG" OrElse lstrFunctionType.Trim.ToUpper = "COUNT" OrElse lstrFunctionType.Trim.ToUpper = "MIN" OrElse lstrFunctionType.Trim.ToUpper = "MAX" Then
                                        Dim lstrValue As String = r1(lintCntr)
                                        ' Numeric cells pass through GetFormattedValue and back to
                                        ' Double, so a total adds up the values as the screen
                                        ' shows them, after rounding. Non-numeric text is decoded
                                        ' as a special field and counts only if that result is
                                        ' numeric; blank cells count as 0.
                                        If IsNumeric(lstrValue) Then
                                            ldblValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(lstrValue, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3)
                                        ElseIf lstrValue.Trim.Length > 0 Then
                                            Dim lstrSpecialFieldValue As String = GetValueForSpecialFields(lobjScreenField, lstrValue.ToString)
                                            If lstrSpecialFieldValue.Trim.Length > 0 AndAlso IsNumeric(lstrSpecialFieldValue) Then
                                                ldblValue = CDbl(lstrSpecialFieldValue)
                                            Else
                                                ldblValue = 0D
                                            End If
                                        Else
                                            ldblValue = 0D
                                        End If
                                        lobjScreenField.Value = ldblValue

                                        ' Averages keep a running sum here and count only the
                                        ' non-zero values. For example, the values 10, 0 and 20
                                        ' give a sum of 30 and a count of 2, and the totals row
                                        ' shows 15. The $AVGPRICE$ column is averaged this way
                                        ' whatever its function type is.
                                        If (lstrFunctionType = "AVG" OrElse lobjScreenField.Name.Trim().ToUpper() = "$AVGPRICE$") Then  '表示因为价格均价需要计算不为零的个数来计算
                                            larrAvg(lintCntr) = 1
                                            If ldblValue <> 0.0 Then larrAvgCount(lintCntr) += 1
                                        End If

                                        ' MIN seeds its slot with the first positive value. A zero
                                        ' or negative value before any seed is compared with 0 (an
                                        ' unset String slot converts to 0), which stores "0" and
                                        ' fixes the minimum at 0 from then on. For the values 5, 3
                                        ' and 8 the slot holds 5, then 3, then 3.
                                        If lstrFunctionType = "MIN" Then   '求最小值比较
                                            If larrPreviousValue(lintCntr) Is Nothing AndAlso ldblValue > 0.0 Then  '第一遇到值时候初始化
                                                larrPreviousValue(lintCntr) = ldblValue
                                                ldblPreviousValue = larrPreviousValue(lintCntr)
                                            Else
                                                ldblPreviousValue = larrPreviousValue(lintCntr)
                                            End If
                                        ElseIf lstrFunctionType = "MAX" AndAlso larrPreviousValue(lintCntr) Is Nothing Then
                                            ' On the first MAX row the previous value is the
                                            ' current one, so that row's result equals its own
                                            ' value. For SUM, AVG and COUNT an unset slot converts
                                            ' to 0; for example, SUM over 10 and 20 stores 10 and
                                            ' then 30.
                                            ldblPreviousValue = ldblValue
                                        Else
                                            ldblPreviousValue = larrPreviousValue(lintCntr)
                                        End If

                                        ldblAggregateValue = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, ldblValue, ldblPreviousValue)
                                        ' The running value is stored back into a String slot. The
                                        ' totals row later prints it as stored, or divides it for
                                        ' averages.
                                        larrPreviousValue(lintCntr) = ldblAggregateValue
                                    End If
                                End If

                                '如果是持仓页面就将一些字段加入HashMap替代原来的索引
                                If lobjScreenField.SCRID = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then

                                    If UCase(lobjScreenField.DisplayName) = "EXCH" OrElse UCase(lobjScreenField.DisplayName) = "USERID" OrElse UCase(lobjScreenField.DisplayName) = "SELECT" OrElse UCase(lobjScreenField.DisplayName) = "SELRANEX" Then
                                        lobjhash.Add(UCase(lobjScreenField.DisplayName), r1(lintCntr))
                                    End If

                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " & ex.Message)
                                Logger.WriteLog("Skipping the error , the total row may show wrong results")
                            End Try
                            ' The trailing separator after every field means a row of three values
                            ' looks like "A|10|5|".
                            lobjStringBuilder.Append("|")
                        End If
                    Next
                    mintDataRows += 1
                Next

                ' The arrays are always created at the top, so this test always passes and a
                ' totals row is appended even when the query returned no rows.
                If Not larrPreviousValue Is Nothing Then

                    lobjStringBuilder.Append("~")
                    Dim lstrAggrVal As String = ""

                    ' Covers every user column, including any beyond the serialized range. Columns
                    ' without an aggregate contribute an empty entry. For three columns where only
                    ' the second sums to 30, the row reads "|30|".
                    For lintCounterTotal = 0 To mobjUserScreenFieldsColl.Count - 1

                        ' lstrAggrVal starts as "" and never becomes Nothing, so a pipe goes
                        ' before every entry except the first and the totals row has no trailing
                        ' pipe.
                        If lstrAggrVal IsNot Nothing AndAlso lintCounterTotal > 0 Then
                            lstrAggrVal += "|"
                        Else
                            lstrAggrVal += ""
                        End If

                        If larrPreviousValue(lintCounterTotal) Is Nothing Then
                            lstrAggrVal += ""
                        ElseIf larrAvg(lintCounterTotal) <> 0 AndAlso larrAvgCount(lintCounterTotal) > 0 Then
                            ' The sum is divided by the non-zero count, rounded to 4 decimals by
                            ' FormatNumber and converted back to Double, which drops trailing
                            ' zeros: 30 / 2 prints as "15".
                            lstrAggrVal &= System.Convert.ToDouble(FormatNumber(CDbl(larrPreviousValue(lintCounterTotal)) / larrAvgCount(lintCounterTotal), 4))
                        ElseIf larrPreviousValue(lintCounterTotal).ToString = "" OrElse larrPreviousValue(lintCounterTotal).ToString = "0" Then
                            lstrAggrVal += "0"
                        Else
                            lstrAggrVal += larrPreviousValue(lintCounterTotal)
                        End If

                    Next
                    ' Counts the totals row, so SetHeader reports the data rows plus one.
                    mintDataRows += 1

                    lobjStringBuilder.Append(lstrAggrVal)
                End If
            End If
            lstrFinalData = lobjStringBuilder.ToString

            Return lstrFinalData
        Catch ex As Exception
            ' Logs the query text with the error so the failing SQL can be reproduced; the method
            ' then falls through to return "".
            Logger.WriteLog("Error in GetDataString() : " & ex.Message)
            If Not mstrScreenQuery Is Nothing AndAlso mstrScreenQuery.Trim.Length > 0 Then
                Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
            End If
        Finally
            lobjSqlCmd = Nothing
            lobjhash.Clear()
            lobjhash = Nothing
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Combines one new value with the running value. SUM and AVG both add; division for AVG
    ''' happens only in the totals row. COUNT ignores the value and adds 1, so n rows give n. MIN
    ''' and MAX compare. Any other name returns 0.
    ''' </summary>
    Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double
        Dim ldblReturnValue As Double

        Select Case pstrFunctionType.Trim.ToUpper
            Case "SUM"
                ldblReturnValue = pdblValue + pdblPreviousValue

            Case "MAX"
                ldblReturnValue = System.Math.Max(pdblPreviousValue, pdblValue)

            Case "MIN"
                ldblReturnValue = System.Math.Min(pdblPreviousValue, pdblValue)

            Case "COUNT"
                ldblReturnValue = pdblPreviousValue + 1

            Case "AVG"
                ldblReturnValue = pdblValue + pdblPreviousValue

        End Select
        Return ldblReturnValue
    End Function

    ' Special field are : USER_NAME , IDENTIFIER , BACKOFFICE_ID , PRICE
    '跟据Screenfield的value来求出控件实际的值
    Private Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String
        ' Decodes one computed column whose name is wrapped in "$". User and back-office ids
        ' return raw text. The identifier, price, average-price, MTM and LTP columns split a
        ' packed value and format one part of it. Exchange, market and segment codes are turned
        ' into names through UtilityEMS. Other names, and any exception, give "".
        Dim lstrBaseValue As String = ""
        Dim larrArray() As String
        Dim lintValue As Integer
        Dim lstrNameToUpper As String
        Try
            lstrNameToUpper = pobjScreenField.Name.Trim.ToUpper
            ' Both id columns return the value unchanged as text; Nothing and DBNull both become
            ' an empty string.
            If lstrNameToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lstrNameToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = ""
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = ""
                    Exit Function
                Else
                    GetValueForSpecialFields = CStr(pobjValue)
                    Exit Function
                End If
            ElseIf lstrNameToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper Then
                ' The identifier is decoded only when the base definition has Field4. A value with
                ' more than 3 pipe-separated parts goes through GetValue and is formatted; a
                ' currency segment in the first part is scaled by 10000 with 4 decimals. Shorter
                ' values return as they are.
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = ""
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = ""
                    Exit Function
                ElseIf pobjScreenField.Field4 IsNot Nothing Then
                    ' Split is late-bound on an Object, so a value that is not a string throws and
                    ' the catch below returns "".
                    larrArray = pobjValue.Split("|")
                    If larrArray.Length > 3 Then
                        If larrArray(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((CDbl(GetValue(larrArray)) * 10000), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((GetValue(larrArray)), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrBaseValue
                    Else
                        Return CStr(pobjValue)
                    End If
                End If
            ElseIf lstrNameToUpper = "$Price$".ToUpper Then
                ' The price is the second pipe-separated part, formatted with 4 decimals for the
                ' currency segment and with the field's precision otherwise. Nothing and DBNull
                ' give "0.00". A value with fewer than 2 parts falls through to the code-to-name
                ' section at the end.
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjScreenField.Field4 IsNot Nothing Then
                    larrArray = pobjValue.Split("|")
                    If larrArray.Length > 1 Then
                        If larrArray(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(larrArray(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(larrArray(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrBaseValue
                    End If
                End If
            ElseIf lstrNameToUpper = "$AvgPrice$".ToUpper Then
                ' The average price needs more than 3 parts and is decoded through GetValue
                ' without extra scaling; a shorter value is returned as it is.
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjScreenField.Field4 IsNot Nothing Then
                    larrArray = pobjValue.Split("|")
                    If larrArray.Length > 3 Then
                        If larrArray(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(larrArray), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue(GetValue(larrArray), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrBaseValue
                    Else
                        Return CStr(pobjValue)
                    End If
                End If
            ElseIf lstrNameToUpper = "$MTM$" Then
                ' MTM needs more than 4 parts. GetValue's result is multiplied by 10000 for the
                ' currency segment and by 100 otherwise before formatting.
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjScreenField.Field4 IsNot Nothing Then
                    larrArray = pobjValue.Split("|")
                    If larrArray.Length > 4 Then
                        If larrArray(0) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((CDbl(GetValue(larrArray)) * 10000), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((CDbl(GetValue(larrArray)) * 100), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                        Return lstrBaseValue
                    Else
                        Return CStr(pobjValue)
                    End If
                End If
            ElseIf lstrNameToUpper = "$LTP$" Then
                ' LTP uses "^" as separator with the segment in the third part, which is the
                ' layout that GetValue's LTP mode reads. When there are fewer than 3 parts, the
                ' result is "".
                If pobjValue Is Nothing Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjValue Is System.DBNull.Value Then
                    GetValueForSpecialFields = "0.00"
                    Exit Function
                ElseIf pobjValue IsNot Nothing Then
                    larrArray = pobjValue.Split("^")
                    If larrArray.Length >= 3 Then
                        If larrArray(2) = Constants.General.SELRANEX_CURRENCY_VALUE Then
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((CDbl(GetValue(larrArray, True)) * 10000), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                        Else
                            lstrBaseValue = Utilities.LocalDbUtilitySQL.GetFormattedValue((CDbl(GetValue(larrArray, True)) * 10000), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                        End If
                    End If
                    Return lstrBaseValue
                End If
            End If

            ' Reached by the exchange, market and segment code columns, and by special fields
            ' whose branch above did not return. Only whole-number codes are mapped; a decimal
            ' such as "1.5" makes Integer.Parse throw, and the catch gives "".
            If pobjValue Is Nothing Then
                lstrBaseValue = ""
                Return ""
            ElseIf pobjValue Is System.DBNull.Value Then
                Return ""
            ElseIf IsNumeric(pobjValue) Then
                lintValue = Integer.Parse(CStr(pobjValue))
            Else
                Return ""
            End If

            ' Names not listed here leave lstrBaseValue at "", so an unlisted special field shows
            ' as blank.
            Select Case lstrNameToUpper
                Case Constants.ScreenFieldBean.EXCHANGE.ToUpper
                    lstrBaseValue = mobjUtilityEMS.GetExchangeString(lintValue.ToString)

                Case Constants.ScreenFieldBean.MARKET.ToUpper
                    lstrBaseValue = mobjUtilityEMS.GetMarketString(lintValue)

                Case Constants.ScreenFieldBean.SEGMENT.ToUpper
                    lstrBaseValue = mobjUtilityEMS.GetSegmentString(lintValue.ToString)

            End Select
            Return lstrBaseValue

        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Decodes a packed value into a display number. Outside LTP mode the parts are segment, token
    ''' and exchange, optionally followed by lot size and quantity. In LTP mode they are token,
    ''' exchange and segment. It locks on the shared script helper, returns "0" for fewer than 3
    ''' parts, and returns "" when any part fails numeric conversion.
    ''' </summary>
    Private Function GetValue(ByVal pobjArr() As String, Optional ByVal Is_LTP As Boolean = False) As String
        SyncLock mobjUtilityScrip
            Try
                Dim lblnIsLTPValue As Boolean
                Dim lstrValue As String
                Dim lintValuePrecision As Integer = 10000

                Dim lintQtyPrecision As Integer = 100000
                Dim lintLotQuntity As Integer = 100

                Dim lintExchId As Integer
                Dim lintSegmt_Id As Integer
                Dim lintSector_Id As Integer

                Dim llngPrice As Long = 0
                Dim lintLotSize As Integer = 0
                Dim llngQuant As Long = 0
                Dim llngToken As Integer
                Dim lobjScript As Utilities.IScript

                lstrValue = "0"
                If pobjArr IsNot Nothing AndAlso pobjArr.Length() >= 3 Then

                    ' Each id part is converted implicitly to a number, so a part that is not
                    ' numeric throws and the method returns "".
                    If Not Is_LTP Then


                        If pobjArr(0) IsNot Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            lintSegmt_Id = pobjArr(0).Trim
                        End If
                        If pobjArr(1) IsNot Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            llngToken = pobjArr(1).Trim
                        End If
                        If pobjArr(2) IsNot Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintExchId = pobjArr(2).Trim
                        End If

                        ' With five or more parts, part 3 is the lot size and part 4 the quantity.
                        ' Quantity is scaled by 100 on the exchange that EX_USE resolves to in the
                        ' currency segment.
                        If pobjArr.Length > 4 Then

                            If pobjArr(3) IsNot Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                lintLotSize = pobjArr(3).Trim
                            End If

                            If pobjArr(4) IsNot Nothing AndAlso pobjArr(4).Trim.Length > 0 Then
                                llngQuant = pobjArr(4).Trim
                                ' Covertion of Price for Quantity Fields having Rs values ,As previously prcies are stored in 100 terms, So adjusting this.
                                If lintExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    llngQuant = llngQuant * 100
                                End If
                            End If

                            'The below is handled by converting qty * price = amount.
                            If llngQuant = 0 OrElse lintLotSize = 0 Then
                                ' A zero quantity or a zero lot size short-circuits to "0" before
                                ' any division.
                                Return CStr(0)
                            End If


                            ' The result is quantity divided by 100; for example, a quantity of
                            ' 2500 outside the currency segment gives 25. The lot size only gates
                            ' the zero check and is not used in the value.
                            lstrValue = llngQuant / 100

                        Else
                            ' With exactly four parts, part 3 is the quantity, multiplied by 100
                            ' in the currency segment. The flag set here enables the
                            ' screen-specific conversions further down.
                            lblnIsLTPValue = True
                            If pobjArr(3) IsNot Nothing AndAlso pobjArr(3).Trim.Length > 0 Then
                                llngQuant = pobjArr(3).Trim
                                If lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                    ' Covertion of Price for Quantity Fields having Rs values ,As previously prcies are stored in 100 terms, So adjusting this.
                                    lstrValue = llngQuant * 100
                                Else
                                    lstrValue = llngQuant

                                End If
                            End If
                        End If


                    Else
                        ' LTP mode reads the parts in the order token, exchange, segment, matching
                        ' the "^"-separated layout parsed by GetValueForSpecialFields.
                        If pobjArr(0) IsNot Nothing AndAlso pobjArr(0).Trim.Length > 0 Then
                            llngToken = pobjArr(0).Trim
                        End If
                        If pobjArr(1) IsNot Nothing AndAlso pobjArr(1).Trim.Length > 0 Then
                            lintExchId = pobjArr(1).Trim
                        End If
                        If pobjArr(2) IsNot Nothing AndAlso pobjArr(2).Trim.Length > 0 Then
                            lintSegmt_Id = pobjArr(2).Trim
                        End If

                    End If






                    ' Screen-specific quantity conversion, applied only after the four-part parse.
                    ' On the trades screen, NSE currency quantities are used as they are. The
                    ' currency exchange that EX_USE resolves to is scaled by the script's board
                    ' lot divided by 10000, and equity and derivative quantities are used as they
                    ' are.
                    If lblnIsLTPValue Then
                        ' When GetScript returns Nothing, lstrValue keeps the value set during the
                        ' parse.
                        If mintScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES Then     '主要针对表示交易的表,处理Quantity字段变化
                            If lintExchId = Constants.General.EX_NSE_VALUE AndAlso lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lstrValue = llngQuant 'In NSE, for Currency Trades 0 value has to be sent directly as in Rs..as quantity is valued in 100 terms.
                            ElseIf lintExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lobjScript = mobjUtilityScrip.GetScript(lintExchId, llngToken, lintSegmt_Id)
                                If lobjScript IsNot Nothing Then
                                    lstrValue = (llngQuant * CType(lobjScript, Utilities.ContractBase).BoardLotQuantity) / lintValuePrecision
                                End If
                            ElseIf (lintSegmt_Id = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintSegmt_Id = Constants.General.SELRANEX_DERIVATIVE_VALUE) Then
                                lstrValue = llngQuant
                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_ORDER Then
                            ' On the orders screen only currency quantities change. NSE values
                            ' pass through, and the EX_USE exchange is scaled by board lot /
                            ' 10000.
                            If lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                If lintExchId = Constants.General.EX_NSE_VALUE Then
                                    lstrValue = llngQuant
                                ElseIf lintExchId = mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                                    lobjScript = mobjUtilityScrip.GetScript(lintExchId, llngToken, lintSegmt_Id)
                                    If lobjScript IsNot Nothing Then
                                        lstrValue = (llngQuant * CType(lobjScript, Utilities.ContractBase).BoardLotQuantity) / lintValuePrecision
                                    End If
                                End If

                            End If
                        ElseIf mintScreenId = Constants.ScreenConstants.SCREEN_LIST_NETPOSITION Then
                            ' On the net-position screen, currency quantities are scaled by board
                            ' lot / 10000 and then divided by 100 again. Equity and derivative
                            ' quantities are divided by 10000.
                            If lintSegmt_Id = Constants.General.SELRANEX_CURRENCY_VALUE Then
                                lobjScript = mobjUtilityScrip.GetScript(lintExchId, llngToken, lintSegmt_Id)
                                If lobjScript IsNot Nothing Then
                                    lstrValue = (llngQuant * CType(lobjScript, Utilities.ContractBase).BoardLotQuantity) / lintValuePrecision
                                    lstrValue = CDbl(lstrValue) / 100
                                End If
                            ElseIf (lintSegmt_Id = Constants.General.SELRANEX_EQUITY_VALUE OrElse lintSegmt_Id = Constants.General.SELRANEX_DERIVATIVE_VALUE) Then
                                lstrValue = llngQuant / lintValuePrecision
                            End If
                        ElseIf lintExchId = Constants.General.EX_MCX_VALUE AndAlso lintSegmt_Id = Constants.General.SELRANEX_COMMODITIES_VALUE Then
                            '(Recived Qty *Rec Price*Numerator) /(Denominator*100)
                            Dim llngboardlot As Long
                            Dim llngnumerator As Long
                            Dim llngdenominator As Long
                            ' MCX commodities: board lot × numerator × quantity / (denominator ×
                            ' 100). For a board lot of 10, numerator 1, denominator 1 and quantity
                            ' 500, this gives 10 × 1 × 500 / 100 = 50. "/" on Long operands gives
                            ' a Double, so a zero denominator yields Infinity or NaN rather than
                            ' an exception.
                            lobjScript = mobjUtilityScrip.GetScript(lintExchId, llngToken, lintSegmt_Id)
                            If lobjScript IsNot Nothing Then
                                llngboardlot = CType(lobjScript, Utilities.ContractBase).BoardLotQuantity
                                llngnumerator = CType(lobjScript, Utilities.ContractBase).Numerator
                                llngdenominator = CType(lobjScript, Utilities.ContractBase).Denominator
                                lstrValue = (((llngboardlot * llngnumerator) * llngQuant) / (llngdenominator * lintLotQuntity))
                            End If

                        ElseIf lintExchId = Constants.General.EX_NCDEX_VALUE Then
                            '(Recived Qty *Numerator) /(Denominator*100)
                            Dim llngboardlot As Long
                            Dim llngnumerator As Long
                            Dim llngdenominator As Long
                            ' NCDEX: quantity × numerator / (denominator × 100), without the board
                            ' lot. For quantity 500, numerator 1 and denominator 1, the result is
                            ' 5.
                            lobjScript = mobjUtilityScrip.GetScript(lintExchId, llngToken, lintSegmt_Id)
                            If lobjScript IsNot Nothing Then
                                llngboardlot = CType(lobjScript, Utilities.ContractBase).BoardLotQuantity
                                llngnumerator = CType(lobjScript, Utilities.ContractBase).Numerator
                                llngdenominator = CType(lobjScript, Utilities.ContractBase).Denominator
                                lstrValue = ((llngQuant * llngnumerator) / (llngdenominator * lintLotQuntity))
                            End If
                        End If
                    End If
                End If
                Return lstrValue
            Catch ex As Exception

            End Try
        End SyncLock
        Return ""
    End Function

    ''' <summary>
    ''' Produces the editor's view of the columns: the user's selected columns first, in position
    ''' order, then every screen field not selected. The result is "0||count", a record separator
    ''' and the records; on error it returns "1" plus the message. Passing true resets the user's
    ''' columns to the defaults before reading.
    ''' </summary>
    Public Function GetPreEditUserScreenFields(Optional ByVal pblnSetToDefault As Boolean = False) As String
        Dim lintUserScreenFieldsCnt As Integer
        Dim lintCntr As Integer
        Dim lobjSqlCmd As SqlClient.SqlCommand
        Dim lobjSqlReader As SqlClient.SqlDataReader = Nothing
        Dim lobjScreenField As ScreenField
        Dim lobjUserScreenField As ScreenField
        Dim lobjResultsBuilder As New System.Text.StringBuilder
        Dim lintCounter As Integer
        Dim lstrQuery As String
        Dim lobjUserScreenFieldsBySFId As New Hashtable

        Try
            ' Reloads the definitions unconditionally, so the editor always sees the current field
            ' list even when ProcessHeaderData has cached it.
            Me.GetScreenData()
            Me.GetScreenFieldsData()

            If Me.IsDataInUserScreenFields = False OrElse pblnSetToDefault Then
                Call FillDataInUserScreenFieldsTable(pblnSetToDefault)
            End If

            Me.GetUserScreenFieldsData()

            ' Reads the selected rows again here rather than using mobjUserScreenFieldsColl,
            ' because the raw table columns are copied into the output as they are.
            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                        Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                        Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                        Constants.UserScreenFieldBean.f_RowState & " > 0  " & _
                        "ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCmd.CommandText = lstrQuery
            ' This reader is not taken under the connection's SyncLock, unlike the adapter fills
            ' elsewhere in the class.
            lobjSqlReader = lobjSqlCmd.ExecuteReader()
            If Not lobjSqlReader Is Nothing Then
                While lobjSqlReader.Read
                    lintUserScreenFieldsCnt = lobjSqlReader.FieldCount

                    If lobjResultsBuilder.Length > 0 Then
                        lobjResultsBuilder.Append(Constants.StockConstants.RECORDSEPARATOR)
                    End If

                    ' Each raw column is followed by a separator. The display name, the removable
                    ' flag and a fixed "Y" for "selected" are appended after all the columns.
                    For lintCntr = 0 To lintUserScreenFieldsCnt - 1
                        lobjResultsBuilder.Append(Utilities.LocalDbUtilitySQL.GetStringValue(lobjSqlReader(lintCntr)))
                        lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Next

                    ' If the stored SFId has no base definition, lobjUserScreenField is Nothing
                    ' and the next line throws, so the whole call returns the error form.
                    lobjUserScreenField = Me.mobjScreenFieldsHashColl(lobjSqlReader(Constants.UserScreenFieldBean.f_SfId))
                    lobjResultsBuilder.Append(lobjUserScreenField.DisplayName)
                    lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)

                    If lobjUserScreenField.IsRemovable Then
                        lobjResultsBuilder.Append("Y")
                    Else
                        lobjResultsBuilder.Append("N")
                    End If
                    lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    lobjResultsBuilder.Append("Y")  'It is selected

                    lintCounter += 1
                End While
            End If

            ' Indexes the loaded user columns by SFId. Hashtable.Add throws on a repeated SFId,
            ' which turns the whole result into the error form.
            For lintCntr = 0 To Me.mobjUserScreenFieldsColl.Count - 1
                lobjUserScreenField = Me.mobjUserScreenFieldsColl(lintCntr)
                lobjUserScreenFieldsBySFId.Add(lobjUserScreenField.SFId, lobjUserScreenField)
            Next
            lobjUserScreenField = Nothing

            ' Unselected fields leave the id, user, mode, audit, FIELD1, FIELD2 and row-state
            ' slots empty. They fill the screen, field id and position slots, put the width in the
            ' FIELD3 slot, and end with the display name, the removable flag and a default flag in
            ' place of the selected marker.
            For lintCntr = 0 To Me.mobjScreenFieldsColl.Count - 1
                lobjScreenField = Me.mobjScreenFieldsColl(lintCntr)

                If Not lobjUserScreenFieldsBySFId.Contains(lobjScreenField.SFId) Then
                    lintCounter += 1

                    Call lobjResultsBuilder.Append(Constants.StockConstants.RECORDSEPARATOR)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_Id
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_UsId
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_ModeId
                    Call lobjResultsBuilder.Append(mintScreenId)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Call lobjResultsBuilder.Append(lobjScreenField.SFId)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Call lobjResultsBuilder.Append(lobjScreenField.Position)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_CreatedBy
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_CreatedAt
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_LastUpdatedBy
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_LastUpdatedAt
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_Field1
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_Field2
                    Call lobjResultsBuilder.Append(lobjScreenField.Width)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    '.f_RowState

                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    'SelectedLast
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    'UserScreenFields Id
                    Call lobjResultsBuilder.Append(lobjScreenField.DisplayName)
                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    'Removable
                    If lobjScreenField.IsRemovable Then
                        Call lobjResultsBuilder.Append("Y")
                    Else
                        Call lobjResultsBuilder.Append("N")
                    End If

                    Call lobjResultsBuilder.Append(Constants.StockConstants.COLUMNSEPARATOR)    'DefaultField
                    If lobjScreenField.IsDefault Then
                        Call lobjResultsBuilder.Append("Y")
                    Else
                        Call lobjResultsBuilder.Append("N")
                    End If
                End If
            Next

            ' lintCounter counts both kinds of record, so the count in the header matches the
            ' number of records that follow.
            Return "0" & "||" & lintCounter & Constants.StockConstants.RECORDSEPARATOR & lobjResultsBuilder.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
            Return "1" & Constants.StockConstants.COLUMNSEPARATOR & ex.Message
        Finally
            If Not lobjSqlReader Is Nothing Then
                lobjSqlReader.Close()
            End If
            lobjSqlReader = Nothing
            lobjSqlCmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Replaces the user's columns for this screen with the editor's records inside one
    ''' transaction. It deletes the existing rows, finds the highest id in the whole table, then
    ''' inserts each record with the next id. Any failure rolls back, so the old layout survives.
    ''' </summary>
    Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
        Dim lintUpdateCntr As Integer
        Dim lintCntr As Integer
        Dim lobjSqlCmd As SqlClient.SqlCommand = Nothing
        Dim lobjRecordSplitter As RecordSplitter.RecordHelper
        Dim larrFields() As String
        Dim lobjCounter As Object
        Dim lobjTransaction As SqlClient.SqlTransaction = Nothing

        Try
            lobjRecordSplitter = New RecordSplitter.RecordHelper(pstrUSFRecords)
            ' The record count is field 2 of record 0, matching the "0||count" header that
            ' GetPreEditUserScreenFields produces. If it is blank, nothing is inserted, but the
            ' delete still commits and clears the user's columns.
            If lobjRecordSplitter.getField(0, 2).Trim.Length = 0 Then
                lintUpdateCntr = 0
            Else
                lintUpdateCntr = lobjRecordSplitter.getField(0, 2)
            End If

            ' A SqlConnection with a pending local transaction rejects any command whose
            ' Transaction property is not set, so each command below is bound to this transaction.
            lobjTransaction = mobjUserScreenFieldsConn.BeginTransaction()
            lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCmd.Transaction = lobjTransaction
            lobjSqlCmd.CommandText = " DELETE FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                                     " WHERE " & Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " and " & _
                                     Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId
            lobjSqlCmd.ExecuteNonQuery()


            lobjCounter = Nothing

            Try
                ' The maximum is taken after the delete and across all users, so ids freed by the
                ' delete can be handed out again. An empty table returns DBNull, which becomes 0,
                ' so the first new id is 1.
                Dim lstrCounter As String = " SELECT Max(" & _
                                    Constants.UserScreenFieldBean.f_Id & _
                                    ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS
                lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
                lobjSqlCmd.Transaction = lobjTransaction
                lobjSqlCmd.CommandText = lstrCounter
                lobjCounter = lobjSqlCmd.ExecuteScalar()
                If lobjCounter Is DBNull.Value Then lobjCounter = 0
            Catch ex As Exception
            End Try

            ' Records 1 to count get consecutive ids whatever ids they carried. For example, a
            ' maximum of 40 and three records give 41, 42 and 43.
            For lintCntr = 1 To lintUpdateCntr
                larrFields = lobjRecordSplitter.getRecord(lintCntr)
                ' A record with an empty id counts as new and gets the user and creation slots
                ' filled in. The INSERT builder reads only the id, screen, field id, position and
                ' FIELD3 slots, and takes the user and timestamps from elsewhere.
                If larrFields(0).Trim.Length = 0 Then
                    lobjCounter += 1
                    larrFields(UserScreenFields.USFID) = lobjCounter
                    larrFields(UserScreenFields.USFUSID) = mlngUsId
                    larrFields(UserScreenFields.USFROWSTATE) = 1
                    larrFields(UserScreenFields.USFCreatedAt) = Utilities.LocalDbUtilitySQL.GetSQLDateValue(Now).Replace("'", "")
                Else
                    lobjCounter += 1    'assuming that rest of the rowstates won't need insertion
                    larrFields(UserScreenFields.USFID) = lobjCounter
                End If

                lobjSqlCmd.CommandText = GetUserScreenFieldsQuery(larrFields)
                lobjSqlCmd.ExecuteNonQuery()
            Next
            ' Only reached if every insert succeeded; the catch rolls the delete back with the
            ' failed inserts.
            lobjTransaction.Commit()

        Catch ex As Exception
            Logger.WriteLog("Error in SetPreEditUserScreenFields() : " & ex.Message)
            If lobjTransaction IsNot Nothing Then
                Try
                    lobjTransaction.Rollback()
                Catch
                End Try
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds one INSERT for a record laid out by the UserScreenFields enum. The user and creator
    ''' come from the instance, the mode is THICK_CLIENT, the creation time is now and the row state
    ''' is 1. Only id, screen, field id, position and FIELD3 come from the record.
    ''' </summary>
    Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String
        Dim lstrQuery As New System.Text.StringBuilder

        lstrQuery.Append("INSERT INTO " & Constants.General.TABLE_USER_SCREEN_FIELDS & _
                        " ( USFID , " & _
                            "USFUSID , " & _
                            "USFModeId , " & _
                            "USFSCRID , " & _
                            "USFSFID , " & _
                            "USFPosition , " & _
                            "USFCreatedBy , " & _
                            "USFCreatedAt , " & _
                            "USFLastUpdatedBy , " & _
                            "USFLastUpdatedAt , " & _
                            "USFFIELD1 , " & _
                            "USFFIELD2 , " & _
                            "USFFIELD3 , " & _
                            "USFFIELD4 , " & _
                            "USFROWSTATE" & _
                        " ) VALUES ( ")
        ' Each record value goes through GetSQLNumericValue, so a blank or non-numeric slot
        ' becomes SQL Null instead of breaking the statement.
        lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFID)))
        lstrQuery.Append(" , ")
        lstrQuery.Append(mlngUsId)
        lstrQuery.Append(" , ")
        lstrQuery.Append(THICK_CLIENT)
        lstrQuery.Append(" , ")
        lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFSCRID)))
        lstrQuery.Append(" , ")
        lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFSFID)))
        lstrQuery.Append(" , ")
        lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFPosition)))
        lstrQuery.Append(" , ")
        lstrQuery.Append(mlngUsId)
        lstrQuery.Append(" , ")
        lstrQuery.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(Now))
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")
        lstrQuery.Append(" , ")
        ' FIELD3 holds the column width, the same slot that GetUserScreenFieldsData reads back as
        ' the width.
        lstrQuery.Append(GetSQLNumericValue(lstrRecord(UserScreenFields.USFFIELD3)))
        lstrQuery.Append(" , ")
        lstrQuery.Append(" Null ")
        lstrQuery.Append(" , ")
        lstrQuery.Append(" 1 ")
        lstrQuery.Append(" ) ")

        Return lstrQuery.ToString

    End Function

    ''' <summary>
    ''' Makes a numeric SQL literal from text. IsNumeric accepts the current culture's format, while
    ''' the output always uses a "." decimal point; for example, "1,5" under a comma-decimal culture
    ''' becomes "1.5". Nothing or non-numeric text becomes " Null ".
    ''' </summary>
    Private Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        If pstrValue IsNot Nothing AndAlso IsNumeric(pstrValue) Then
            Return CDbl(pstrValue).ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return " Null "
    End Function

    ''' <summary>
    ''' Loads the screen row for mintScreenId: its FROM expression, its where clause and, when
    ''' present, the summary flag. It returns true only when it actually queried and succeeded; a
    ''' skipped load or an error returns false, and callers use that to decide whether to reload the
    ''' field definitions too.
    ''' </summary>
    Private Function GetScreenData() As Boolean
        'Geting Screen Data from Database only if data has not come before.
        Dim lstrQuery As String
        Dim lobjSqlAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lobjSqlCmd As SqlClient.SqlCommand
        Dim lobjDataColCollection As Data.DataColumnCollection
        Dim lobjDataRowCollection As Data.DataRowCollection
        Dim lobjDataSet As New Data.DataSet

        ' The cached table expression is reused only when it is non-empty and forced reloading is
        ' off.
        If mstrSCRTable.Trim.Length = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try
                Dim lobjDataRow As Data.DataRow

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREENS & " WHERE " & _
                            Constants.ScreenBean.f_Id & " = " & mintScreenId & " AND " & _
                            Constants.ScreenBean.f_RowState & " > 0 "
                lobjSqlCmd = mobjScreensConn.CreateCommand()
                lobjSqlCmd.CommandText = lstrQuery
                ' Locking on the connection object serializes this fill with the other locked
                ' reads that share the same connection.
                SyncLock mobjScreensConn
                    lobjSqlAdapter = New SqlClient.SqlDataAdapter(lobjSqlCmd)
                    lobjSqlAdapter.Fill(lobjDataSet)
                End SyncLock
                lobjDataRowCollection = lobjDataSet.Tables(0).Rows()
                lobjDataColCollection = lobjDataSet.Tables(0).Columns
                ' Both values are reset before reading, so a screen with no live row leaves them
                ' empty and the method still returns true.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""

                If lobjDataRowCollection IsNot Nothing AndAlso lobjDataRowCollection.Count > 0 Then
                    lobjDataRow = lobjDataRowCollection(0)

                    ' A DBNull table value fails the String conversion, so the load is treated as
                    ' failed and false is returned.
                    mstrSCRTable = lobjDataRow(Constants.ScreenBean.f_Tables)
                    If mstrSCRTable.Trim.Length > 0 Then
                        mstrSCRTable = ScreenField.ConvertFunctionsToSqliteFormat(mstrSCRTable)  'convert function into sqlite format
                    End If
                    mstrSCRWhereClause = Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.ScreenBean.f_WhereClause))

                    ' The summary flag is optional in the schema; when the column is missing,
                    ' mblnsummaryType keeps its previous value.
                    mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDataColCollection, "SCRSUMMARYTYPE")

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
                If lobjDataSet IsNot Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjSqlAdapter Is Nothing Then
                    lobjSqlAdapter.Dispose()
                End If
            End Try
        Else
            Return False    'already got screen data before
        End If
    End Function

    ''' <summary>
    ''' Returns the live list, not a copy, so changes by the caller affect the next header and query
    ''' built from it.
    ''' </summary>
    Public ReadOnly Property GetUserScreenFields() As ArrayList
        Get
            Return Me.mobjUserScreenFieldsColl
        End Get
    End Property

    ''' <summary>
    ''' The catch covers a list that is Nothing, reporting 0 columns.
    ''' </summary>
    Private Function GetScreenFieldsCount() As Integer
        Try
            Return Me.mobjUserScreenFieldsColl.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Compares each column's ToString, which for a plain column is its name, against the trimmed
    ''' name without regard to case. It returns true on the first match.
    ''' </summary>
    Private Shared Function IsColumnPresentInTable(ByVal pobjDataColCollection As Data.DataColumnCollection, ByVal pstrColumnName As String) As Boolean
        Dim lintCtr As Integer

        For lintCtr = 0 To pobjDataColCollection.Count - 1
            If pobjDataColCollection.Item(lintCtr).ToString.ToUpper = pstrColumnName.ToUpper.Trim Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Rebuilds the list and hash of all live field definitions for the screen, in position order.
    ''' The aggregate function is read only when the screen's summary flag is set and the column
    ''' exists. It skips loading when data is already present and forced reloading is off. A row
    ''' that fails to become a ScreenField is logged and skipped.
    ''' </summary>
    Public Function GetScreenFieldsData() As Boolean

        Dim lstrQuery As String
        Dim lobjScreenField As ScreenField
        Dim lobjSqlAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lobjSqlCmd As SqlClient.SqlCommand
        Dim lobjDataColCollection As Data.DataColumnCollection
        Dim lobjDataRowCollection As Data.DataRowCollection
        Dim lobjDataSet As New Data.DataSet
        '加载SCREEN_FIELDS所有数据
        If mobjScreenFieldsColl Is Nothing OrElse mobjScreenFieldsColl.Count = 0 OrElse gbln_ForceFullDatabase_Search Then
            Try
                Dim lobjDataRow As Data.DataRow

                lstrQuery = " SELECT * FROM " & Constants.General.TABLE_SCREEN_FIELDS & " WHERE " & _
                            Constants.ScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                            Constants.ScreenFieldBean.f_RowState & " > 0  " & _
                            "ORDER BY " & Constants.ScreenFieldBean.f_Position

                lobjSqlCmd = mobjScreensConn.CreateCommand()
                lobjSqlCmd.CommandText = lstrQuery
                SyncLock mobjScreensConn
                    lobjSqlAdapter = New SqlClient.SqlDataAdapter(lobjSqlCmd)
                    lobjSqlAdapter.Fill(lobjDataSet)
                End SyncLock
                lobjDataRowCollection = lobjDataSet.Tables(0).Rows()
                lobjDataColCollection = lobjDataSet.Tables(0).Columns

                If Not lobjDataRowCollection Is Nothing AndAlso Not lobjDataColCollection Is Nothing Then
                    ' Fresh collections replace the old ones, so earlier ScreenField objects,
                    ' including any Field3 changes made by GetDataString, are dropped.
                    mobjScreenFieldsColl = New ScreenFieldsArraylistSQL
                    mobjScreenFieldsHashColl = New Hashtable

                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDataColCollection, "SFAggregateFunction")

                    For Each lobjDataRow In lobjDataRowCollection
                        Try
                            Dim lstrAggregrateFunction As String

                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregrateFunction = ""
                                ElseIf Not IsDBNull(lobjDataRow.Item("SFAggregateFunction")) Then
                                    lstrAggregrateFunction = lobjDataRow.Item("SFAggregateFunction")
                                Else
                                    lstrAggregrateFunction = ""
                                End If
                            Else
                                lstrAggregrateFunction = ""
                            End If


                            ' Arguments are positional: width comes seventh and position ninth.
                            ' SFFIELD3 and SFFIELD4 carry the query expressions that
                            ' GetScreenQuery and the special-field decoders read.
                            lobjScreenField = New ScreenField(lobjDataRow(Constants.ScreenFieldBean.f_ScrId), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Id), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Name), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_DisplayName), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_DataType), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Type), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Width), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Precision), _
                                                                  lobjDataRow(Constants.ScreenFieldBean.f_Position), _
                                                                  Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD3")), _
                                                                  Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow("SFFIELD4")), _
                                                                  Utilities.LocalDbUtilitySQL.GetStringValue(lstrAggregrateFunction))

                            ' The MarketWatchType setter turns a blank value into "0".
                            lobjScreenField.MarketWatchType = Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.ScreenFieldBean.f_Field1))

                            mobjScreenFieldsColl.Add(lobjScreenField)
                            ' The row is already in the list when the hash Add runs, so a repeated
                            ' field id throws here and leaves that field in the list but not in
                            ' the hash.
                            mobjScreenFieldsHashColl.Add(lobjDataRow(Constants.ScreenFieldBean.f_Id), lobjScreenField)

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
                If lobjDataSet IsNot Nothing Then
                    lobjDataSet.Clear()
                    lobjDataSet.Dispose()
                End If
                If Not lobjSqlAdapter Is Nothing Then
                    lobjSqlAdapter.Dispose()
                End If
                lobjSqlCmd = Nothing
            End Try
        Else
            Return False    'already got screen fields data before
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the user's visible columns from live UserScreenFields rows in position order. Each
    ''' row is merged with its base definition: the user row supplies the screen id, the position
    ''' and the width (from FIELD3), and the base definition supplies everything else. It returns
    ''' false only when the query itself fails.
    ''' </summary>
    Private Function GetUserScreenFieldsData() As Boolean
        Dim lstrQuery As String
        Dim lobjUserScreenField As ScreenField
        Dim lobjScreenField As ScreenField
        Dim lobjSqlCmd As SqlClient.SqlCommand
        Dim lobjSqlAdapter As SqlClient.SqlDataAdapter = Nothing
        Dim lobjDataColCollection As Data.DataColumnCollection
        Dim lobjDataRowCollection As Data.DataRowCollection
        Dim lobjDataSet As New Data.DataSet
        Dim lobjDataRow As Data.DataRow

        Try

            lstrQuery = " SELECT * FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                            Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                            Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                            Constants.UserScreenFieldBean.f_RowState & " > 0  " & _
                            "ORDER BY " & Constants.UserScreenFieldBean.f_Position

            lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCmd.CommandText = lstrQuery
            SyncLock mobjUserScreenFieldsConn
                lobjSqlAdapter = New SqlClient.SqlDataAdapter(lobjSqlCmd)
                lobjSqlAdapter.Fill(lobjDataSet)
            End SyncLock
            lobjDataRowCollection = lobjDataSet.Tables(0).Rows()
            lobjDataColCollection = lobjDataSet.Tables(0).Columns
            ' When the user has no rows, the previous list is kept rather than emptied, so a
            ' failed seed still leaves the last known columns in place.
            If Not lobjDataRowCollection Is Nothing AndAlso Not lobjDataColCollection Is Nothing AndAlso lobjDataRowCollection.Count > 0 AndAlso lobjDataColCollection.Count > 0 Then
                mobjUserScreenFieldsColl = New ArrayList
                For Each lobjDataRow In lobjDataRowCollection

                    ' Rows whose field id has no base definition are skipped silently, which is
                    ' how fields removed from the screen definition drop out of the user's view.
                    lobjScreenField = mobjScreenFieldsHashColl(lobjDataRow(Constants.UserScreenFieldBean.f_SfId))   '得到screenfield
                    Try
                        If Not lobjScreenField Is Nothing Then
                            ' The width slot receives FIELD3 as text. A blank or non-numeric value
                            ' fails the Integer conversion and the row is skipped with a log
                            ' entry.
                            lobjUserScreenField = New ScreenField(lobjDataRow(Constants.UserScreenFieldBean.f_ScrId), _
                                                                  lobjScreenField.SFId, _
                                                                  lobjScreenField.Name, _
                                                                  lobjScreenField.DisplayName, _
                                                                  lobjScreenField.DataType, _
                                                                  lobjScreenField.SFType, _
                                                                  Utilities.LocalDbUtilitySQL.GetStringValue(lobjDataRow(Constants.UserScreenFieldBean.f_Field3)), _
                                                                  lobjScreenField.Precision, _
                                                                  lobjDataRow(Constants.UserScreenFieldBean.f_Position), _
                                                                  lobjScreenField.Field3, _
                                                                  lobjScreenField.Field4, _
                                                                  Utilities.LocalDbUtilitySQL.GetStringValue(lobjScreenField.FunctionType))
                            mobjUserScreenFieldsColl.Add(lobjUserScreenField)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
                    End Try
                Next
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
            Return False
        Finally
            If lobjDataSet IsNot Nothing Then
                lobjDataSet.Clear()
                lobjDataSet.Dispose()
            End If
            If Not lobjSqlAdapter Is Nothing Then
                lobjSqlAdapter.Dispose()
            End If
            lobjSqlCmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Seeds the user's columns from the screen definitions. With pblnSetDefault, it first deletes
    ''' the user's rows for this screen, then inserts one row for each default field. It returns
    ''' false when there are no definitions; single insert failures are logged and the loop
    ''' continues.
    ''' </summary>
    Private Function FillDataInUserScreenFieldsTable(Optional ByVal pblnSetDefault As Boolean = False) As Boolean
        Dim lobjScreenField As ScreenField
        Dim lstrInsertCommand As String
        Dim lintCntr As Integer
        Dim lintScreenFieldsCnt As Integer
        Dim lobjSqlCmd As SqlClient.SqlCommand = Nothing

        Try

            lintScreenFieldsCnt = mobjScreenFieldsColl.Count
            If lintScreenFieldsCnt > 0 Then
                lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
                SyncLock mobjUserScreenFieldsConn
                    ' The delete and all the inserts run under one lock on the connection but
                    ' outside any transaction, so a failure partway leaves the rows inserted so
                    ' far.
                    If pblnSetDefault Then
                        lobjSqlCmd.CommandText = " Delete from UserScreenFields where USFUSId =  " & _
                                                 mlngUsId & " and USFSCRID =  " & mintScreenId
                        lobjSqlCmd.ExecuteNonQuery()
                    End If
                    For lintCntr = 0 To lintScreenFieldsCnt - 1

                        lobjScreenField = mobjScreenFieldsColl(lintCntr)
                        ' For screen id 86 every field is inserted, not just the default ones; the
                        ' string literal is converted for the numeric comparison.
                        If lobjScreenField.IsDefault OrElse _
                           mintScreenId = "86" Then
                            ' The insert builder queries the current maximum id, so each insert
                            ' must execute before the next command is built or two rows would get
                            ' the same id.
                            lstrInsertCommand = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjSqlCmd.CommandText = lstrInsertCommand
                                lobjSqlCmd.ExecuteNonQuery()
                            Catch ex As Exception
                                Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrInsertCommand)

                            End Try
                        End If
                    Next
                End SyncLock
                lobjSqlCmd = Nothing

                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)
            Return False
        Finally
            lobjSqlCmd = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the INSERT for one screen field, using the current maximum id plus one. An empty
    ''' table returns DBNull, which becomes 0, so the first id is 1. It returns "" on any error, and
    ''' that empty command then fails in the caller and is logged.
    ''' </summary>
    Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String

        Dim lstrInsertCommand As New System.Text.StringBuilder
        Dim lobjSqlCmd As SqlClient.SqlCommand = Nothing
        Dim lstrCurrentMaxIDQuery As String
        Dim lobjCounter As Object

        Try
            lstrCurrentMaxIDQuery = " SELECT Max(" & _
                                    Constants.UserScreenFieldBean.f_Id & _
                                    ") FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS

            lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCmd.CommandText = lstrCurrentMaxIDQuery
            lobjCounter = lobjSqlCmd.ExecuteScalar()
            If lobjCounter Is DBNull.Value Then lobjCounter = 0

            ' lobjCounter is an Object, so the addition is late-bound and works on whatever
            ' numeric type ExecuteScalar returned.
            lobjCounter += 1
            lstrInsertCommand.Append("INSERT INTO UserScreenFields( USFID , " & _
                                "USFUSID , " & _
                                "USFModeId , " & _
                                "USFSCRID , " & _
                                "USFSFID , " & _
                                "USFPosition , " & _
                                "USFCreatedBy , " & _
                                "USFCreatedAt , " & _
                                "USFLastUpdatedBy , " & _
                                "USFLastUpdatedAt , " & _
                                "USFFIELD1 , " & _
                                "USFFIELD2 , " & _
                                "USFFIELD3 , " & _
                                "USFFIELD4 , " & _
                                "USFROWSTATE" & _
                            " ) VALUES ( ")
            lstrInsertCommand.Append(lobjCounter)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(mlngUsId)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(THICK_CLIENT)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(mintScreenId)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(pobjScreenField.SFId)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(pobjScreenField.Position)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(mlngUsId)
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLDateValue(Now))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" Null ")
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" Null ")
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" Null ")
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" Null ")
            lstrInsertCommand.Append(" , ")
            ' The field's width goes into USFFIELD3, the slot GetUserScreenFieldsData reads back
            ' as width.
            lstrInsertCommand.Append(Utilities.LocalDbUtilitySQL.GetSQLStringValue(pobjScreenField.Width))
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" Null ")
            lstrInsertCommand.Append(" , ")
            lstrInsertCommand.Append(" 1 ")
            lstrInsertCommand.Append(" ) ")

            Return lstrInsertCommand.ToString
        Catch ex As Exception
            Return ""
        Finally
            If lobjSqlCmd IsNot Nothing Then
                lobjSqlCmd.Dispose()
            End If
            lobjSqlCmd = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Builds the SELECT for the user's columns in display order. Plain names are used as they are;
    ''' names wrapped in "$" are replaced by the expressions stored in Field3 or Field4. The FROM
    ''' part is the screen's table expression. The caller's where clause comes first, with the
    ''' screen's clause ANDed after it. It returns "" on error.
    ''' </summary>
    Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
        'pstrWhereClause为ScriptIds的判断条件，格式为:SCRIPTID = 'TCS'  AND EXCHANGEID = 'NSE'  AND SEQNO = '0'
        Dim lintUserScreenFieldsCnt As Integer
        Dim lintCntr As Integer
        Dim lobjScreenField As ScreenField
        Dim lobjStringBuilder As New System.Text.StringBuilder

        '循环该screenView里要显示的列，对于聚合函数的要求进行分析，将要求显示的sqlfield用包括函数的表达式来代替.
        Try

            ' The SELECT list order must match the DataTable columns built by GetHeaderInfo,
            ' because GetDataString copies values by position.
            lintUserScreenFieldsCnt = mobjUserScreenFieldsColl.Count
            lobjStringBuilder.Append(" SELECT ")
            For lintCntr = 0 To lintUserScreenFieldsCnt - 1
                lobjScreenField = mobjUserScreenFieldsColl(lintCntr)

                'strts with dollar and ends with dollar
                If lobjScreenField.Name.Trim().StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
                    ' The identifier uses the base definition's Field4 when the user column's
                    ' Field4 splits into more than 3 parts; otherwise it uses the name without
                    ' "$". Nothing is appended when the base definition is missing.
                    If (lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.IDENTIFIER.ToUpper) Then
                        Dim objTmpScreenField As ScreenField
                        '对identifiedr字段的处理比较特殊具体处理情况请参考ems screen
                        objTmpScreenField = mobjScreenFieldsHashColl(lobjScreenField.SFId)
                        If objTmpScreenField IsNot Nothing Then
                            Dim strArr() = lobjScreenField.Field4.Trim.Split("|")
                            If strArr.Length > 3 Then
                                lobjStringBuilder.Append(objTmpScreenField.Field4)  'can have cement|tcs
                            Else
                                lobjStringBuilder.Append(lobjScreenField.Name.Replace("$", ""))
                            End If
                        End If
                    ElseIf lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.USER_NAME.ToUpper OrElse lobjScreenField.Name.Trim.ToUpper = Constants.ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                        ' The column name comes from Field3. A trailing "ID" becomes
                        ' "BackOfficeId", so "TRADERID" turns into "TRADERBackOfficeId". A
                        ' trailing "BY" gets "LoginId" appended, so "CREATEDBY" turns into
                        ' "CREATEDBYLoginId". Other values are used as they are.
                        Dim lstrText As String
                        lstrText = lobjScreenField.Field3.Trim.ToUpper

                        If lstrText.EndsWith("ID") Then
                            lstrText = lstrText.Substring(0, lstrText.Length - 2) & "BackOfficeId"
                            lobjStringBuilder.Append(lstrText)
                        ElseIf lstrText.EndsWith("BY") Then
                            lstrText &= "LoginId"
                            lobjStringBuilder.Append(lstrText)
                        Else
                            lobjStringBuilder.Append(lobjScreenField.Field3)
                        End If

                    ElseIf lobjScreenField.Name.Trim.ToUpper = "$Price$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$AvgPrice$".ToUpper OrElse lobjScreenField.Name.ToUpper = "$MTM$" OrElse lobjScreenField.Name.ToUpper = "$LTP$" Then
                        Dim objTmpScreenField As ScreenField
                        objTmpScreenField = mobjScreenFieldsHashColl(lobjScreenField.SFId)
                        If objTmpScreenField IsNot Nothing Then
                            lobjStringBuilder.Append(objTmpScreenField.Field4)
                        Else
                            lobjStringBuilder.Append("''")
                        End If

                    Else

                        ' Other "$" names select their Field3 expression, or an empty literal so
                        ' the column count still matches the header.
                        If Not (lobjScreenField.Field3 = Nothing) And Not (lobjScreenField.Field3.Trim = "") Then
                            lobjStringBuilder.Append(lobjScreenField.Field3)
                        Else
                            lobjStringBuilder.Append("''")
                        End If

                    End If

                Else
                    lobjStringBuilder.Append(lobjScreenField.Name)
                End If
                ' Separators go between items only, so there is no trailing comma before FROM or
                ' before the extra net-position columns.
                If lintUserScreenFieldsCnt - 1 <> lintCntr Then
                    lobjStringBuilder.Append(" , ")
                End If
            Next

            ' These four names match the extra DataTable columns that GetHeaderInfo adds for the
            ' same view, keeping reader fields and table columns aligned.
            If mintScreenId = CInt(Constants.General.VIEW_VVNETPOSITON_ID) Then
                lobjStringBuilder.Append(",SDBuyQuantity,SDBuyAmount,SDSellAmount,SDSellQuantity")
            End If

            lobjStringBuilder.Append(" FROM ")
            lobjStringBuilder.Append(mstrSCRTable & "  ")
            ' Example: a caller clause "A=1" and a screen clause "B=2" give " WHERE A=1 AND B=2";
            ' with no caller clause the result is " WHERE B=2".
            If pstrWhereClause IsNot Nothing AndAlso pstrWhereClause.Trim <> "" Then
                lobjStringBuilder.Append(" WHERE ")
                lobjStringBuilder.Append(pstrWhereClause)
            End If
            If mstrSCRWhereClause IsNot Nothing AndAlso mstrSCRWhereClause <> "" Then
                If pstrWhereClause.Trim = "" Then
                    lobjStringBuilder.Append(" WHERE ")
                Else
                    lobjStringBuilder.Append(" AND ")
                End If
                lobjStringBuilder.Append(mstrSCRWhereClause)
            End If

            Return lobjStringBuilder.ToString
        Catch ex As Exception
            Logger.WriteLog("Error in GetScreenQuery() : " & ex.Message)
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Plain substring replacement of one operator text with another across the whole query.
    ''' </summary>
    Private Function replaceConcatOpWith(ByVal pstrQuery As String, ByVal pstrExistingOpt As String, ByVal pstrOperator As String) As String
        Return pstrQuery.Replace(pstrExistingOpt, pstrOperator)
    End Function

    ''' <summary>
    ''' Reports whether the user has any live UserScreenFields rows for this screen. A failing query
    ''' counts as "no rows", so callers go on to seed the defaults.
    ''' </summary>
    Private Function IsDataInUserScreenFields() As Boolean
        Dim lintUserScreenFieldsCnt As Integer
        Dim lstrQuery As String
        Dim lobjSqlCmd As SqlClient.SqlCommand = Nothing

        Try
            lstrQuery = " SELECT Count(*) FROM " & Constants.General.TABLE_USER_SCREEN_FIELDS & " WHERE " & _
                        Constants.UserScreenFieldBean.f_UsId & " = " & mlngUsId & " AND " & _
                        Constants.UserScreenFieldBean.f_ScrId & " = " & mintScreenId & " AND " & _
                        Constants.UserScreenFieldBean.f_RowState & " > 0 "
            lobjSqlCmd = mobjUserScreenFieldsConn.CreateCommand()
            lobjSqlCmd.CommandText = lstrQuery
            lintUserScreenFieldsCnt = lobjSqlCmd.ExecuteScalar()

            If lintUserScreenFieldsCnt <= 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If lobjSqlCmd IsNot Nothing Then
                lobjSqlCmd.Dispose()
            End If
            lobjSqlCmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Metadata for one screen column. Most values are fixed at construction; Field3, FunctionType,
    ''' Value and MarketWatchType can change later. The format code, visibility and alignment are
    ''' derived once from the digit-string type code in the constructor.
    ''' </summary>
    Public Class ScreenField
        Private mintScreenId As Integer
        Private mintId As Integer
        Private mstrDisplayName As String
        Private mintPosition As Integer
        Private mintWidth As Integer
        Private mintPrecision As Integer
        Private mstrName As String
        Private mintDataType As Integer
        Private mintType As Integer
        Private mstrField3 As String
        Private mstrField4 As String
        Private mstrMarketWatchType As String
        Private mstrFunctionType As String
        Private mstrFormatInfo As String
        Private mdblValue As Double
        Private mintAlignment As Integer

        ''' <summary>
        ''' Defaults to visible; GetSFType sets it from the hidden digit during construction.
        ''' </summary>
        Private mblnVisible As Boolean = True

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

        ''' <summary>
        ''' Writable because GetDataString changes the formatting code per row on the order, trade
        ''' and net-position screens.
        ''' </summary>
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

        ''' <summary>
        ''' GetDataString upper-cases this in place before checking for aggregate names.
        ''' </summary>
        Public Property FunctionType() As String
            Get
                Return mstrFunctionType
            End Get
            Set(ByVal pstrVal As String)
                mstrFunctionType = pstrVal
            End Set
        End Property

        ''' <summary>
        ''' Holds the last numeric value that GetDataString computed for this column while
        ''' totalling.
        ''' </summary>
        Public Property Value() As Double
            Get
                Return mdblValue
            End Get
            Set(ByVal pdblVal As Double)
                mdblValue = pdblVal
            End Set
        End Property

        ''' <summary>
        ''' Set from the alignment digit: 0, 1 and 2 map to Left, Center and Right, and any other
        ''' digit leaves the default.
        ''' </summary>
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

        ''' <summary>
        ''' Stores the values and then derives the format code and display flags. Since the type
        ''' code cannot change afterwards, the derived values never need recomputing.
        ''' </summary>
        Public Sub New(ByVal pintScreenId As Integer, ByVal pintId As Integer, ByVal pstrName As String, ByVal pstrDisplayName As String, ByVal pintDataType As Integer, ByVal pintType As Integer, ByVal pintWidth As Integer, ByVal pintPrecision As Integer, ByVal pintPosition As Integer, ByVal pstrField3 As String, ByVal pstrField4 As String, ByVal pstrFunctionType As String)

            mintScreenId = pintScreenId
            mintId = pintId
            mstrDisplayName = pstrDisplayName
            mintPosition = pintPosition
            mintWidth = pintWidth
            mintPrecision = pintPrecision
            mstrName = pstrName
            mintDataType = pintDataType
            mintType = pintType
            mstrField3 = pstrField3
            mstrField4 = pstrField4
            mstrFunctionType = pstrFunctionType
            ProcessData()
        End Sub

        ''' <summary>
        ''' Rewrites a table expression for the local engine. The whole text is upper-cased,
        ''' SUBSTRING( becomes SUBSTR(, (NOLOCK) hints are removed and CONVERT calls are stripped.
        ''' For example, "t (nolock)" becomes "T ". String literals in the expression are
        ''' upper-cased as well.
        ''' </summary>
        Public Shared Function ConvertFunctionsToSqliteFormat(ByVal pstrName As String) As String
            pstrName = pstrName.Trim.ToUpper       '修整字符串起头和结尾的空格
            '具体看 Localdb.sqliteCustomFunctions函数的声明部分
            If pstrName.IndexOf("SUBSTRING(") > -1 Then
                pstrName = pstrName.Replace("SUBSTRING(", "SUBSTR(")
            End If

            If pstrName.IndexOf("LEN(") > -1 Then  '长度
                pstrName = pstrName.Replace("LEN(", "LEN(")
            End If

            If pstrName.IndexOf("(NOLOCK)") > -1 Then  '如果包含(nolock)表示> -1
                pstrName = pstrName.Replace("(NOLOCK)", "")
            End If

            If pstrName.IndexOf("CONVERT(") > -1 Then
                pstrName = ReplaceSQLConvertFunctionForSqlite(pstrName)  '处理sqllite的错误
            End If

            Return pstrName
        End Function

        Private Shared Function ReplaceSQLConvertFunctionForSqlite(ByVal pstrString As String) As String
            Return ReplaceConvertForSqlite(pstrString)
        End Function

        ''' <summary>
        ''' Removes one CONVERT call and recurses while any remain. Example: "SELECT
        ''' CONVERT(VARCHAR(10), COL) AS C" loses "CONVERT(" and then everything up to and including
        ''' the first "),", giving "SELECT  COL) AS C". ChangeSQlFunctions then blanks the now
        ''' unmatched ")", giving "SELECT  COL  AS C".
        ''' </summary>
        Private Shared Function ReplaceConvertForSqlite(ByVal pstrString As String) As String
            Dim lintIndex As Integer
            Dim lstrBuilder As New Text.StringBuilder
            pstrString = pstrString.Trim
            ' The +8 skips the length of "CONVERT("; the removals below subtract it again to get
            ' back to the call's start.
            lintIndex = pstrString.IndexOf("CONVERT(") + 8

            pstrString = pstrString.Remove(lintIndex - 8, 8)  'remove convert
            ' Removes the type argument, assuming it is the first text ending in "),", as with
            ' "VARCHAR(10),".
            pstrString = pstrString.Remove(lintIndex - 8, (pstrString.IndexOf("),") + 2) - (lintIndex - 8))

            pstrString = ChangeSQlFunctions(pstrString, lintIndex)

            If pstrString.IndexOf("CONVERT(") > -1 Then
                pstrString = ReplaceConvertForSqlite(pstrString)
            End If

            Return pstrString
        End Function

        ''' <summary>
        ''' Blanks the first ")" that has no matching "(" after the removal. The opening parentheses
        ''' before the start index are subtracted from the running depth, so a ")" closing an
        ''' earlier group is not mistaken for the one that belonged to the removed CONVERT. In
        ''' "SELECT  COL) AS C" there is no "(" before the index, so the first ")" is blanked.
        ''' </summary>
        Private Shared Function ChangeSQlFunctions(ByVal pstrFunctionString As String, Optional ByVal lintStartIndex As Integer = -1) As String
            Dim lintIndex As Integer
            Dim lintCharArray As Char() = pstrFunctionString.ToCharArray()
            Dim lintOpIndex As Integer
            Dim lintCounter As Integer
            Dim lintCCLIndex As Integer
            Dim lstrTmpString As String
            Dim lcharTmpArray() As Char

            ' The start index comes from the string before the removals, so the prefix examined
            ' here may reach past the CONVERT's original position; only "(" characters in it
            ' affect the count.
            lstrTmpString = pstrFunctionString.Substring(0, lintStartIndex)
            lcharTmpArray = lstrTmpString.ToCharArray()
            For lintCounter = 0 To lcharTmpArray.Length() - 1
                If lcharTmpArray(lintCounter) = "(" Then
                    lintCCLIndex += 1
                End If
            Next

            lintIndex = lintIndex - lintCCLIndex

            For lintCounter = 0 To lintCharArray.Length() - 1

                If lintCharArray(lintCounter) = "(" Then
                    lintIndex += 1
                End If

                If lintCharArray(lintCounter) = ")" Then
                    lintOpIndex += 1

                    ' Once closing parentheses exceed the net openings, this ")" is the orphan. It
                    ' becomes a space so the string length stays the same, and scanning stops.
                    If lintOpIndex > lintIndex Then

                        lintCharArray(lintCounter) = " "
                        lintOpIndex -= 1
                        Exit For
                    End If

                End If

            Next
            Dim lstrBuilder As New System.Text.StringBuilder
            For lintCounter = 0 To lintCharArray.Length() - 1
                lstrBuilder.Append(lintCharArray(lintCounter))
            Next
            Return lstrBuilder.ToString
        End Function

        ''' <summary>
        ''' Turns a "+" into "||" when a quoted literal sits next to it. For example, "'A' + B"
        ''' becomes "'A' || B" and "X + 'A'" becomes "X || 'A'". In "X + Y + 'Z'" only the second
        ''' plus changes. When no quote follows a plus at all, that plus is always replaced.
        ''' </summary>
        Public Shared Function ConvertConcatinationOperator(ByVal pstrString As String) As String
            Dim lobjArray() As Char

            lobjArray = pstrString.ToCharArray()
            Dim lblnZero1 As Boolean
            Dim lblnZero2 As Boolean

            For lintIndex As Integer = 0 To lobjArray.Length - 1

                ' lblnZero1 starts true, meaning that only spaces lie between the plus and the
                ' next quote; lblnZero2 records that something other than spaces was found there.
                If lobjArray(lintIndex) = "+" Then

                    lblnZero1 = True
                    lblnZero2 = False

                    pstrString = FormString(lobjArray)

                    ' The string is rebuilt first because earlier replacements have already
                    ' lengthened the array, and the quote search must see the current text.
                    For lintIndex1 As Integer = lintIndex + 1 To pstrString.IndexOf("'", lintIndex) - 1
                        If Not lobjArray(lintIndex1) = " " Then
                            lblnZero1 = False
                            Exit For
                        End If
                    Next

                    If Not lblnZero1 Then
                        lblnZero2 = True
                    End If

                    Dim lintInx2 As Integer

                    ' The backward scan looks for a quote as the nearest non-space character
                    ' before the plus, which makes "'A' + B" qualify even though no quote follows.
                    If lblnZero2 OrElse (pstrString.IndexOf("'", lintIndex) < lintIndex) Then
                        For lintInx2 = lintIndex - 1 To 0 Step -1
                            If Not lobjArray(lintInx2) = " " Then

                                If lobjArray(lintInx2) = "'" Then
                                    lblnZero1 = True
                                    Exit For
                                Else
                                    lblnZero1 = False
                                    Exit For
                                End If

                            End If
                        Next
                    End If

                    ' True when a quote follows the plus, when one precedes it, or when no quote
                    ' follows at all, since lblnZero2 stays false in that case.
                    If (lblnZero1 OrElse Not lblnZero2) Then
                        lobjArray(lintIndex) = "|"
                        HandleConcatinationOperator(lobjArray, lintIndex)
                    End If

                End If

            Next

            Return FormString(lobjArray)
        End Function

        ''' <summary>
        ''' Joins a character array back into a string, one character at a time.
        ''' </summary>
        Private Shared Function FormString(ByVal pobjArray() As Char) As String
            Dim lintCounter As Integer

            Dim lstrBuilder As New System.Text.StringBuilder

            For lintCounter = 0 To pobjArray.Length - 1
                lstrBuilder.Append(pobjArray(lintCounter))
            Next

            Return lstrBuilder.ToString()
        End Function

        ''' <summary>
        ''' Grows the array by one slot and shifts everything after the given index one place right.
        ''' It then writes a second "|" next to the first, so ['a','|','b'] at index 1 becomes
        ''' ['a','|','|','b'].
        ''' </summary>
        Private Shared Sub HandleConcatinationOperator(ByRef lobjArray() As Char, ByVal pintIndex As Integer)

            ' ReDim Preserve takes an upper bound, so using the old length as the bound adds
            ' exactly one element.
            ReDim Preserve lobjArray(lobjArray.Length)
            For lintInx2 As Integer = lobjArray.Length - 1 To pintIndex + 2 Step -1

                lobjArray(lintInx2) = lobjArray(lintInx2 - 1)
            Next
            lobjArray(pintIndex + 1) = "|"
        End Sub

        ''' <summary>
        ''' Caches the four-character format code that GetHeaderInfo sends for this column.
        ''' </summary>
        Private Sub ProcessData()
            mstrFormatInfo = GetSFType
        End Sub

        ''' <summary>
        ''' Reduces the data type to a letter: "A" for strings, "N" for integers and doubles, "D"
        ''' for every date and time type. Any other type gives "", which shortens the format code by
        ''' one character.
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

        ''' <summary>
        ''' Builds the format code from the type code's digits: a hidden or shown marker, an
        ''' alignment marker, the data-type letter, and the exchange digit. It also sets Visible and
        ''' Alignment as side effects. The alignment marker is RightAlignment for digit 1 and
        ''' LeftAlignment for any other digit.
        ''' </summary>
        Private Function GetSFType() As String
            Dim lstrSFType As String

            lstrSFType = CType(mintType, String)
            ' Left-padding with zeros to the fixed length means a short type code reads as zeros
            ' in its leading positions, so every flag digit can be read by position.
            lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

            'First Position
            If lstrSFType.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                ' Digit 1 in the hidden position hides the column; any other digit shows it.
                GetSFType = ScreensConstants.DisplayColumnNamesConstants.HiddenField
                mblnVisible = False
            Else
                GetSFType = ScreensConstants.DisplayColumnNamesConstants.ShowField
                mblnVisible = True
            End If

            'Second Position
            If lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                GetSFType &= ScreensConstants.DisplayColumnNamesConstants.RightAlignment
            Else
                GetSFType &= ScreensConstants.DisplayColumnNamesConstants.LeftAlignment
            End If
            ' Alignment is read from the same digit as the marker above, but mapped separately: 0
            ' is Left, 1 is Center and 2 is Right.
            If lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                mintAlignment = ScreensConstants.Alignment.Left
            ElseIf lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                mintAlignment = ScreensConstants.Alignment.Center
            ElseIf lstrSFType.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                mintAlignment = ScreensConstants.Alignment.Right
            End If


            'Third Position
            GetSFType &= GetDataType()

            'Fourth Position
            GetSFType &= lstrSFType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)

        End Function

        ''' <summary>
        ''' Recomputes the padded type code on each call and returns its exchange digit as a number,
        ''' from 0 to 9.
        ''' </summary>
        Public ReadOnly Property ExchangeId() As Integer
            Get
                Dim lstrSFType As String

                lstrSFType = CType(mintType, String)
                lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

                Return CInt(lstrSFType.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1))

            End Get
        End Property

        ''' <summary>
        ''' True when the default-position digit is 1. FillDataInUserScreenFieldsTable seeds only
        ''' these fields, and the editor reports them as default.
        ''' </summary>
        Public Function IsDefault() As Boolean

            Dim lstrSFType As String

            lstrSFType = CType(mintType, String)
            lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

            If lstrSFType.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' True when the removable-position digit is 1; the editor output shows it as Y or N.
        ''' </summary>
        Public Function IsRemovable() As Boolean

            Dim lstrSFType As String

            lstrSFType = CType(mintType, String)
            lstrSFType = lstrSFType.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

            If lstrSFType.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                Return True
            End If

            Return False

        End Function

        Public Property MarketWatchType() As String
            Get
                Return mstrMarketWatchType
            End Get
            Set(ByVal value As String)
                ' A Nothing or blank value is stored as "0", so readers never see an empty
                ' market-watch type.
                If value Is Nothing OrElse value.Trim.Length = 0 Then
                    mstrMarketWatchType = "0"
                Else
                    mstrMarketWatchType = value
                End If
            End Set
        End Property

    End Class

End Class

End Namespace
