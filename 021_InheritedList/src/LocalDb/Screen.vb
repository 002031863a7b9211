Imports System.Text
Imports Infrastructure
Imports RecordSplitter
Imports Finisar.SQLite
Imports Constants
Imports Constants.StockConstants
Imports Constants.ScreenConstants
Imports Constants.General
Imports Constants.ScreenFieldBean
Imports Constants.UserScreenFieldBean
Imports System.IO
Imports Utilities


Namespace LocalDb
    ''' <summary>
    ''' One instance serves a single user id and screen id pair. It keeps the loaded catalog, the
    ''' user layout, the query and the last result between calls, so each public call reloads what
    ''' it needs before using these fields.
    ''' </summary>
    Public Class Screen

        ''' <summary>
        ''' Written into the USFModeId column by both INSERT builders. It is declared with Dim, so
        ''' it is a private instance field and not a constant.
        ''' </summary>
        Dim THICK_CLIENT As Integer = 1

        ''' <summary>
        ''' The SELECT text produced by GetScreenQuery and run by GetDataString; ProcessHeaderData
        ''' rebuilds it on every call.
        ''' </summary>
        Private mstrScreenQuery As String
        ''' <summary>
        ''' Rows written by GetDataString, including its totals row; SetHeader puts this count into
        ''' the header and needs it to be set first.
        ''' </summary>
        Private mintDataRows As Integer
        ''' <summary>
        ''' Data rows and the totals row from the last read, or empty when no connection was
        ''' supplied.
        ''' </summary>
        Private mstrDataString As String
        ''' <summary>
        ''' The header followed by the data, exposed through FullData.
        ''' </summary>
        Private mstrReturnString As String

        ''' <summary>
        ''' Every user screen fields query filters on this id, and the constructor also uses it as
        ''' the name of the per-user folder under the startup path.
        ''' </summary>
        Private mlngUsId As Long
        ''' <summary>
        ''' Every screens, screen fields and user screen fields query filters on this id, and it is
        ''' passed to GetDatabaseConnection handlers so they can pick the source database.
        ''' </summary>
        Private mintScreenId As Long
        ''' <summary>
        ''' Connection to the screens database, which holds the screen rows and the field catalog.
        ''' </summary>
        Private mobjScreensConn As SQLiteConnection
        ''' <summary>
        ''' Connection to this user's own copy of the user screen fields database.
        ''' </summary>
        Private mobjUserScreenFieldsConn As SQLiteConnection
        ''' <summary>
        ''' Set when the current screens row has a SCRSUMMARYTYPE column at all.
        ''' </summary>
        Private mblnSummaryTypeIsPresent As Boolean
        ''' <summary>
        ''' Summary flag read from SCRSUMMARYTYPE. Only when it is True does GetScreenFieldsData
        ''' load aggregate functions, and without them GetDataString builds no totals.
        ''' </summary>
        Private mblnsummaryType As Boolean
        ''' <summary>
        ''' Set when the screen fields result has an SFAggregateFunction column, checked once per
        ''' read.
        ''' </summary>
        Private mblnAggregateFunctionIsPresent As Boolean
        ''' <summary>
        ''' Text placed after FROM in the generated query exactly as stored.
        ''' </summary>
        Private mstrSCRTable As String
        ''' <summary>
        ''' Filter stored on the screen row; it is appended to the caller's filter with AND.
        ''' </summary>
        Private mstrSCRWhereClause As String


        ''' <summary>
        ''' Four header rows separated by rowDelimiter: display names, format info, widths and
        ''' positions, built by GetHeaderInfo.
        ''' </summary>
        Private mstrHeaderPartial As String
        ''' <summary>
        ''' The partial header with a count prefix, built by SetHeader.
        ''' </summary>
        Private mstrHeaderFull As String

        ''' <summary>
        ''' Catalog fields keyed by the id object read from the screen fields table. User rows and
        ''' price fields are resolved through this table.
        ''' </summary>
        Private mobjScreenFieldsHashColl As New Hashtable
        ''' <summary>
        ''' Every active catalog field for the screen, in catalog position order, including fields
        ''' the user has not selected.
        ''' </summary>
        Private mobjScreenFieldsColl As New ScreenFieldsArraylist
        ''' <summary>
        ''' ScreenField objects for the user's selected columns, in the user's position order. The
        ''' header columns, the SELECT list and the reader columns all follow this order.
        ''' </summary>
        Private mobjUserScreenFieldsColl As New ArrayList

        ''' <summary>
        ''' Raised by ProcessHeaderData with a Nothing connection. A handler sets the ByRef argument
        ''' to the connection holding the screen's data; if none does, the data part is left empty.
        ''' </summary>
        Public Event GetDatabaseConnection(ByRef pobjDatabaseConn As SQLiteConnection, ByVal pintScreenId As Integer)
        ''' <summary>
        ''' Shared by every Screen instance. GetValueForSpecialFields uses it to turn exchange,
        ''' market and segment numbers into text; if it is unset, that call throws and the field
        ''' shows as empty.
        ''' </summary>
        Private Shared mobjUtilityEMS As UtilitiesHelper.UtilityEMS

        ''' <summary>
        ''' Stores the ids and connections and opens the screens database. It then makes sure the
        ''' user has a private user screen fields file and opens it. Nothing here is caught, so a
        ''' failure to create the folder, copy the file or open a database propagates to the caller.
        ''' </summary>
        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
            mlngUsId = plngUsId
            mintScreenId = pintScreenId
            mobjScreensConn = pobjScreensConn
            mobjUserScreenFieldsConn = pobjUserScreenFieldConn
            ' Read from screens database
            OpenDatabase(mobjScreensConn, General.DATABASE_SCREENS, False)

            ' Each user gets a folder named after the user id under the application folder, which
            ' holds that user's own layout database.
            If Not System.IO.Directory.Exists(Application.StartupPath & "\" & mlngUsId) Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\" & mlngUsId)
            End If

            ' The first time for a user, the shared file in the startup folder is copied as that
            ' user's starting layout. Later runs keep the user's copy untouched. File.Copy throws
            ' if the shared file is missing.
            If Not File.Exists(Application.StartupPath & "\" & mlngUsId & "\" & DATABASE_USER_SCREEN_FIELDS & ".db") Then
                Dim lstrOlderUser_ScreenFieldFile As String = System.Windows.Forms.Application.StartupPath & "\" & DATABASE_USER_SCREEN_FIELDS & ".db"
                File.Copy(lstrOlderUser_ScreenFieldFile, Application.StartupPath & "\" & mlngUsId & "\" & DATABASE_USER_SCREEN_FIELDS & ".db")
            End If

            ' Opened only after the copy above, so the user's file exists when the connection is
            ' opened.
            OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, DATABASE_USER_SCREEN_FIELDS, False)
        End Sub


        ''' <summary>
        ''' Holds the value read from SCRSUMMARYTYPE. GetScreenData overwrites a value set here
        ''' whenever the column exists on the screen row.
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
        ''' Returns the whole field catalog, not the user's selection. It loads the screen row
        ''' before the fields when the list is empty, because the summary flag decides whether
        ''' aggregate functions are read.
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
        ''' Same lazy load as ScreenFieldsArray, but returns the catalog keyed by field id.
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
        ''' Must be assigned before screens with exchange, market or segment fields are processed;
        ''' the value is shared by all instances.
        ''' </summary>
        Public Shared Property UtilityEMS() As UtilitiesHelper.UtilityEMS
            Get
                Return mobjUtilityEMS
            End Get
            Set(ByVal value As UtilitiesHelper.UtilityEMS)
                mobjUtilityEMS = value
            End Set
        End Property

        ''' <summary>
        ''' The result of the most recent ProcessHeaderData call. It is Nothing before the first
        ''' call and keeps its old value when a call fails before the final assignment.
        ''' </summary>
        Public ReadOnly Property FullData() As String
            Get
                Return mstrReturnString
            End Get
        End Property
        ''' <summary>
        ''' Prefixes the partial header with counts. Example: with 3 user fields and 5 data rows
        ''' plus the totals row, mintDataRows is 6, giving "0||6", recordDelimiter, "3|5",
        ''' rowDelimiter, then the four header rows.
        ''' </summary>
        Private Function SetHeader() As Boolean
            ' The second count is mintDataRows minus one, which leaves out the totals row. If no
            ' data was read, mintDataRows keeps its earlier value, which is 0 on first use and
            ' gives -1.
            mstrHeaderFull = "0||" & mintDataRows & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter & GetScreenFieldsCount() & "|" & _
            (mintDataRows - 1) & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & mstrHeaderPartial
            Return True
        End Function

        ''' <summary>
        ''' Entry point that fills FullData. pstrWhereClause is an optional extra filter, combined
        ''' with the screen's stored filter by GetScreenQuery. Any exception is logged, and FullData
        ''' then keeps its previous content.
        ''' </summary>
        Public Sub ProcessHeaderData(Optional ByVal pstrWhereClause As String = "")
            ' Stays Nothing unless a GetDatabaseConnection handler supplies a connection.
            Dim lobjDatabaseConn As SQLiteConnection = Nothing
            Try
                ' Read from screens database
                If GetScreenData() Then
                    GetScreenFieldsData()
                End If


                ' A user with no active rows for this screen gets one row per default catalog
                ' field, so a first-time view has columns to show.
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If

                ' Must follow GetScreenFieldsData, because each user row is resolved through the
                ' catalog hash that call fills.
                GetUserScreenFieldsData()
                ' The header and the query are both built from mobjUserScreenFieldsColl, so header
                ' column i describes query column i.
                GetHeaderInfo()
                mstrScreenQuery = ""
                mstrScreenQuery = GetScreenQuery(pstrWhereClause)

                ' Read from selected database
                RaiseEvent GetDatabaseConnection(lobjDatabaseConn, mintScreenId)
                mstrDataString = ""
                If Not lobjDatabaseConn Is Nothing Then
                    ' Locks on the connection object so that two screens sharing one connection do
                    ' not run readers on it at the same time. The lock is taken on the object
                    ' captured here, so GetDataString clearing the ByRef variable does not affect
                    ' the unlock.
                    SyncLock lobjDatabaseConn
                        mstrDataString = GetDataString(lobjDatabaseConn)
                    End SyncLock
                Else
                    mstrDataString = ""
                End If


                ' Must run after GetDataString, because the header includes the row count that
                ' call sets.
                SetHeader()
                ' The full result is the header, a rowDelimiter, then the data rows and totals
                ' row; with no connection the data part is empty.
                mstrReturnString = mstrHeaderFull & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & mstrDataString
            Catch ex As Exception
                Logger.WriteLog(" Error in ProcessData() : " & ex.Message)
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Builds four parallel rows, one cell per user field: display name, format info, width and
        ''' position. Example: fields with widths 80 and 60 give a width row of "80",
        ''' recordDelimiter, "60".
        ''' </summary>
        Private Sub GetHeaderInfo()
            Dim lobjHeader1 As New StringBuilder
            Dim lobjHeader2 As New StringBuilder
            Dim lobjHeader3 As New StringBuilder
            Dim lobjHeader4 As New StringBuilder
            Dim lobjScreenField As ScreenField
            Dim lintScreenFieldsUBound As Integer
            Dim lintCounter As Integer

            lobjHeader1 = New StringBuilder
            lobjHeader2 = New StringBuilder
            lobjHeader3 = New StringBuilder
            lobjHeader4 = New StringBuilder
            ' Holds the number of user fields, so the loop below runs from 0 to count minus 1.
            lintScreenFieldsUBound = mobjUserScreenFieldsColl.Count

            For lintCounter = 0 To lintScreenFieldsUBound - 1
                Try
                    ' Items are ScreenField objects added by GetUserScreenFieldsData.
                    lobjScreenField = mobjUserScreenFieldsColl.Item(lintCounter)
                    lobjHeader1.Append(lobjScreenField.DisplayName)
                    lobjHeader2.Append(lobjScreenField.FormatInfo)
                    lobjHeader3.Append(lobjScreenField.Width)
                    lobjHeader4.Append(lobjScreenField.Position)

                    ' A separator goes after every cell except the last, so no row ends with a
                    ' delimiter.
                    If lintScreenFieldsUBound - 1 <> lintCounter Then
                        lobjHeader1.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjHeader2.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjHeader3.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                        lobjHeader4.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)

                    End If


                Catch ex As Exception
                    ' A field that fails is logged and the loop moves on to the next field.
                    Logger.WriteLog(" Error in GetHeaderInfo : " & ex.Message)
                End Try

            Next

            ' The rows are joined by rowDelimiter in a fixed order: names, format, widths,
            ' positions. An empty field list yields only the three delimiters.
            mstrHeaderPartial = lobjHeader1.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                                lobjHeader2.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                                lobjHeader3.ToString & ScreensConstants.DisplayColumnNamesConstants.rowDelimiter & _
                                lobjHeader4.ToString

        End Sub

        ''' <summary>
        ''' Runs mstrScreenQuery and formats each cell into text, with cells joined by
        ''' recordDelimiter and rows by rowDelimiter. Along the way it keeps running SUM, AVG,
        ''' COUNT, MIN and MAX values per column, then appends one totals row. mintDataRows counts
        ''' data rows plus that totals row; on an exception the result is empty.
        ''' </summary>
        Private Function GetDataString(ByRef pobjDatabaseConn As SQLiteConnection) As String
            Dim lobjDataReader As SQLiteDataReader = Nothing
            Dim lobjCommand As SQLiteCommand
            Dim lintFieldCount, lintCounter As Integer
            Dim lstrFunctionType As String
            Dim lobjScreenField As ScreenField
            Dim lobjReturnString As New System.Text.StringBuilder()
            Dim ldblcurrentValue As Double
            Dim ldblPreviousValue As Double
            ' Per-column count of rows that fed an AVG, used as the divisor in the totals row.
            Dim lintTotalRecordForWhichAverageNeedsToBeTaken() As Integer
            ' Per-column running aggregate kept as text; a Nothing slot means the column has not
            ' been aggregated yet.
            Dim lstrSumArray As String()
            Dim lstrColumnValue As String
            ' ReDim to Count gives Count + 1 slots, since VB arrays are sized by upper bound; slot
            ' i belongs to user field i.
            ReDim lstrSumArray(mobjUserScreenFieldsColl.Count)
            ReDim lintTotalRecordForWhichAverageNeedsToBeTaken(mobjUserScreenFieldsColl.Count)
            Try
                lobjCommand = pobjDatabaseConn.CreateCommand()
                lobjCommand.CommandText = mstrScreenQuery

                lobjDataReader = lobjCommand.ExecuteReader()
                ' Reset before reading, so the count reflects only this query.
                mintDataRows = 0
                Dim lObject As Object
                If Not lobjDataReader Is Nothing Then
                    While lobjDataReader.Read()
                        lintFieldCount = lobjDataReader.FieldCount
                        ' Puts a row separator before every row except the first.
                        If lobjReturnString.Length > 0 Then lobjReturnString.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)

                        ' Reader column i is paired with user field i, which holds because
                        ' GetScreenQuery selects one expression per user field in list order.
                        For lintCounter = 0 To lintFieldCount - 1
                            lObject = lobjDataReader.Item(lintCounter)
                            lobjScreenField = mobjUserScreenFieldsColl.Item(lintCounter)
                            ' Fields whose names start with "$" are computed or looked-up values
                            ' and go through GetValueForSpecialFields; every other field goes
                            ' through GetFormattedValue with its data type, precision and Field3.
                            If lobjScreenField.Name.StartsWith("$") Then
                                lobjReturnString.Append(GetValueForSpecialFields(lobjScreenField, lObject))
                            Else
                                lobjReturnString.Append(GetFormattedValue(lObject, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3))
                            End If

                            Try
                                ' Writes the upper-cased function type back onto the shared
                                ' ScreenField, so later reads of FunctionType see the upper-case
                                ' form.
                                lobjScreenField.FunctionType = lobjScreenField.FunctionType.ToString().ToUpper()
                                lstrFunctionType = lobjScreenField.FunctionType.ToString().ToUpper()
                                If lstrFunctionType IsNot Nothing Then
                                    ' A leading "$" marks a function on a special field. Every "$"
                                    ' is removed, so "$SUM" is treated as SUM.
                                    If lstrFunctionType.StartsWith("$") Then
                                        lstrFunctionType = lstrFunctionType.Replace("$", "")
                                    End If
                                    If (lstrFunctionType.Trim().ToUpper() = "SUM") Or _
                                        (lstrFunctionType.Trim.ToUpper() = "AVG") Or _
                                        (lstrFunctionType.Trim.ToUpper() = "COUNT") Or _
                                        (lstrFunctionType.Trim.ToUpper() = "MIN") Or _
                                        (lstrFunctionType.Trim.ToUpper() = "MAX") Then
                                        ' AVG keeps a running sum like SUM; the totals row divides
                                        ' it by that column's row count, kept in
                                        ' lintTotalRecordForWhichAverageNeedsToBeTaken. With one AVG column and
                                        ' values 2, 4, 6, 8 the slot holds 20, the count is 4 and
                                        ' the total shows 5.
                                        If lstrFunctionType = "AVG" Then
                                            lintTotalRecordForWhichAverageNeedsToBeTaken(lintCounter) = lintTotalRecordForWhichAverageNeedsToBeTaken(lintCounter) + 1
                                        End If



                                        ' The formatted cell is converted to Double. A value that
                                        ' cannot convert throws, the catch below skips this cell's
                                        ' aggregate, and the row is still written.
                                        ldblcurrentValue = GetFormattedValue(lObject, lobjScreenField.DataType, lobjScreenField.Precision, lobjScreenField.Field3)
                                        ' Keeps the last aggregated value of this column on the
                                        ' field object.
                                        lobjScreenField.Value = ldblcurrentValue

                                        ' MIN is seeded only by a positive first value. Example:
                                        ' 5, 3, 7 stores 5, then Min(5, 3) = 3, then Min(3, 7) =
                                        ' 3. If the first value is zero or negative the slot stays
                                        ' Nothing, and CDbl of Nothing gives 0 as the previous
                                        ' value.
                                        If lstrFunctionType = "MIN" Then
                                            If lstrSumArray(lintCounter) Is Nothing Then
                                                ' Sets the first value of aggregate
                                                If ldblcurrentValue > 0 Then
                                                    lstrSumArray(lintCounter) = ldblcurrentValue
                                                    ldblPreviousValue = CDbl(lstrSumArray(lintCounter))
                                                Else
                                                    ldblPreviousValue = CDbl(lstrSumArray(lintCounter))
                                                End If
                                            Else
                                                ldblPreviousValue = CDbl(lstrSumArray(lintCounter))
                                            End If
                                        Else
                                            ' MAX takes its first value as the previous value, so
                                            ' negative columns are not compared with 0. Example:
                                            ' -4 then -2 gives Max(-4, -4) = -4, then Max(-4, -2)
                                            ' = -2.
                                            If lstrFunctionType = "MAX" AndAlso lstrSumArray(lintCounter) Is Nothing Then
                                                ldblPreviousValue = ldblcurrentValue
                                            Else
                                                ' SUM, AVG and COUNT start from CDbl of a Nothing
                                                ' slot, which is 0. Example: COUNT over three rows
                                                ' gives 1, 2, 3.
                                                ldblPreviousValue = CDbl(lstrSumArray(lintCounter))
                                            End If
                                        End If
                                        lstrColumnValue = GetAggregateValuesBasedOnFunctionType(lstrFunctionType, ldblcurrentValue, ldblPreviousValue)
                                        ' The Double result is stored as text and converted back
                                        ' with CDbl on the next row and in the totals row.
                                        lstrSumArray(lintCounter) = lstrColumnValue
                                    End If
                                End If
                            Catch ex As Exception
                                Logger.WriteLog("Screen:GetDataString : Problem in some Aggregate function : " + ex.Message)
                                Logger.WriteLog("Skipping the error , the total row may show wrong results")
                            End Try

                            ' Separator between cells, with none after the last column.
                            If Not lintCounter = lintFieldCount - 1 Then
                                lobjReturnString.Append(ScreensConstants.DisplayColumnNamesConstants.recordDelimiter)
                            End If
                        Next
                        ' Counts only rows returned by the reader; the totals row is added
                        ' separately below.
                        mintDataRows = mintDataRows + 1

                    End While

                    ' The array is set by ReDim above and is never cleared, so a totals row is
                    ' appended whenever the reader exists, even when no rows came back.
                    If lstrSumArray IsNot Nothing Then
                        lobjReturnString.Append(ScreensConstants.DisplayColumnNamesConstants.rowDelimiter)
                        Dim lstrSumDisplayArray As String = ""
                        ' Walks every user field, so the totals row has as many cells as the
                        ' header.
                        For i As Integer = 0 To mobjUserScreenFieldsColl.Count - 1
                            ' A record delimiter is written before every cell but the first,
                            ' as between the cells of a data row.
                            If Not lstrSumDisplayArray Is Nothing AndAlso i > 0 Then
                                lstrSumDisplayArray = lstrSumDisplayArray & ScreensConstants.DisplayColumnNamesConstants.recordDelimiter
                            Else
                                lstrSumDisplayArray = lstrSumDisplayArray + ""
                            End If
                            ' CDbl of a Nothing slot is 0, so columns without an aggregate, and
                            ' totals equal to zero, show a single space.
                            If CDbl(lstrSumArray(i)) = 0 Then
                                lstrSumDisplayArray = lstrSumDisplayArray + " "
                            Else
                                ' Only AVG columns have a non-zero row count; the others show the
                                ' stored text unchanged.
                                If lintTotalRecordForWhichAverageNeedsToBeTaken(i) = 0 Then
                                    lstrSumDisplayArray = lstrSumDisplayArray + lstrSumArray(i)
                                Else
                                    lstrSumDisplayArray = lstrSumDisplayArray & CDbl(lstrSumArray(i)) / lintTotalRecordForWhichAverageNeedsToBeTaken(i)
                                End If
                            End If
                        Next
                        ' The totals row is counted, which is why SetHeader subtracts one for its
                        ' second count.
                        mintDataRows = mintDataRows + 1
                        lobjReturnString.Append(lstrSumDisplayArray)
                    End If


                End If
                ' Normal exit; the Finally block below still runs before the value is returned.
                Return lobjReturnString.ToString()
            Catch ex As Exception
                Logger.WriteLog("Error in GetDataString() : " & ex.Message)
                ' The failing query text is logged as well, when there is one, to help trace
                ' errors in stored table names or filters.
                If (mstrScreenQuery IsNot Nothing) AndAlso mstrScreenQuery.Trim().Length > 0 Then
                    Logger.WriteLog("Error in GetDataString() - ScreenQuery : " & mstrScreenQuery)
                End If
            Finally
                ' Remaining rows are read through before Close, the same pattern used by every
                ' reader in this class.
                If Not lobjDataReader Is Nothing Then
                    While lobjDataReader.Read()
                    End While
                    lobjDataReader.Close()
                    lobjDataReader = Nothing
                End If
                lobjCommand = Nothing
                ' The parameter is ByRef, so this clears the caller's variable; ProcessHeaderData
                ' passes its local, and only that local is cleared.
                pobjDatabaseConn = Nothing
            End Try
            ' Reached only after an exception, giving an empty data part.
            Return ""
        End Function
        ''' <summary>
        ''' Combines one new cell value with the running value of its column. Example: SUM with
        ''' previous 7.5 and value 2.5 gives 10. A function name outside the five cases returns the
        ''' default Double 0, but GetDataString calls this only for those five.
        ''' </summary>
        Private Shared Function GetAggregateValuesBasedOnFunctionType(ByVal pstrFunctionType As String, ByVal pdblValue As Double, ByVal pdblPreviousValue As Double) As Double
            Select Case (pstrFunctionType.Trim().ToUpper())
                Case "SUM"
                    Return pdblValue + pdblPreviousValue
                Case "MAX"
                    Return Math.Max(pdblPreviousValue, pdblValue)
                Case "MIN"
                    Return Math.Min(pdblPreviousValue, pdblValue)
                Case "COUNT"
                    ' COUNT ignores the cell value and adds one per row.
                    Return pdblPreviousValue + 1
                Case "AVG"
                    ' AVG accumulates like SUM here; the division by the row count happens when
                    ' the totals row is built.
                    Return pdblValue + pdblPreviousValue
            End Select
        End Function

        ''' <summary>
        ''' Formats a "$"-named field. User name, back-office id and identifier pass through as
        ''' stored; price values are split and formatted; exchange, market and segment numbers are
        ''' turned into text through UtilityEMS. Null, DBNull, non-numeric values and any exception
        ''' all give "", apart from a null price, which gives "0.00".
        ''' </summary>
        Private Shared Function GetValueForSpecialFields(ByRef pobjScreenField As ScreenField, ByRef pobjValue As Object) As String
            Dim lintValue As Integer
            Dim lstrReturnValue As String = ""
            Dim larrSplit() As String
            Try

                Select Case pobjScreenField.Name.ToUpper
                    ' These values come from columns chosen in GetScreenQuery and are returned as
                    ' read, converted to String on return.
                    Case ScreenFieldBean.USER_NAME.ToUpper, _
                         ScreenFieldBean.BACKOFFICE_ID.ToUpper
                        If pobjValue Is Nothing Then Return ""
                        If pobjValue Is System.DBNull.Value Then Return ""
                        Return pobjValue
                    ' The identifier column is selected by name without its "$" signs and is
                    ' returned as read.
                    Case ScreenFieldBean.IDENTIFIER.ToUpper
                        If pobjValue Is Nothing Then Return ""
                        If pobjValue Is System.DBNull.Value Then Return ""
                        Return pobjValue

                    ' The value must be "currency|price". Prices in SELRANEX_CURRENCY_VALUE are shown
                    ' with 4 decimals, others with the field's Precision. A value without "|", or
                    ' a null Field4, falls through to the numeric handling below.
                    Case "$Price$".ToUpper

                        If pobjValue Is Nothing Then Return "0.00"
                        If pobjValue Is System.DBNull.Value Then Return "0.00"
                        If pobjScreenField.Field4 IsNot Nothing Then
                            ' Split is called late-bound on the Object. It works for a string
                            ' value; any other type throws, and the outer catch returns "".
                            larrSplit = pobjValue.Split("|")
                            If larrSplit.Length > 1 Then
                                If larrSplit(0) = SELRANEX_CURRENCY_VALUE Then
                                    ' When the part before "|" equals SELRANEX_CURRENCY_VALUE, the
                                    ' part after it is formatted with a fixed precision of 4
                                    ' instead of the field's own Precision.
                                    lstrReturnValue = GetFormattedValue(larrSplit(1), pobjScreenField.DataType, 4, pobjScreenField.Field3)
                                Else
                                    lstrReturnValue = GetFormattedValue(larrSplit(1), pobjScreenField.DataType, pobjScreenField.Precision, pobjScreenField.Field3)
                                End If
                                Return lstrReturnValue

                            End If
                        End If

                End Select

                ' Reached by the numeric code fields and by any "$" field not returned above.
                If pobjValue Is Nothing Then lstrReturnValue = "" : Return ""
                If pobjValue Is System.DBNull.Value Then Return ""

                ' IsNumeric accepts decimals, but Integer.Parse does not, so a value like "2.5"
                ' throws and the catch returns "".
                If IsNumeric(pobjValue) Then
                    lintValue = Integer.Parse(pobjValue)
                Else
                    Return ""
                End If

                ' Only these three names are translated. Any other "$" field that gets this far
                ' returns the empty lstrReturnValue.
                Select Case pobjScreenField.Name.ToUpper
                    Case ScreenFieldBean.EXCHANGE.ToUpper
                        ' Exchange and segment codes are passed as text, and the market code as an
                        ' integer.
                        lstrReturnValue = mobjUtilityEMS.GetExchangeString(lintValue.ToString)
                    Case ScreenFieldBean.MARKET.ToUpper
                        lstrReturnValue = mobjUtilityEMS.GetMarketString(lintValue)
                    Case ScreenFieldBean.SEGMENT.ToUpper
                        lstrReturnValue = mobjUtilityEMS.GetSegmentString(lintValue.ToString)
                End Select

                Return lstrReturnValue

            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Returns "0||" &amp; count &amp; RECORDSEPARATOR &amp; records. Each selected row is
        ''' every column of the user row, each followed by COLUMNSEPARATOR, then the display name,
        ''' the removable flag and "Y". The caller edits this text and hands it back to
        ''' SetPreEditUserScreenFields. On an error it returns "1|" and the message, a status record
        ''' that callers read as an error.
        ''' </summary>
        Public Function GetPreEditUserScreenFields() As String
            ' Used in Finally to finish and close the reader if it was opened.
            Dim lobjDataReader As SQLiteDataReader = Nothing
            Dim lintCount As Integer
            Dim larrObj As New StringBuilder
            Dim lintFieldCount, lintCounter As Integer
            Dim lstrQuery As String
            Dim lobjCommand As SQLiteCommand
            Dim lobjScreenField, lobjScreenFieldCheck, lobjScreenField1 As ScreenField
            ' Set of SFIds the user already has, used to list the catalog fields that are not
            ' selected.
            Dim lobjUserScreenFieldsBySFId As New Hashtable
            Try
                ' Reloads everything, so the text reflects the current databases even if this
                ' instance was used before.
                GetScreenData()
                GetScreenFieldsData()

                ' Seeding here makes a first-time user see the default fields as selected.
                If Not IsDataInUserScreenFields() Then
                    FillDataInUserScreenFieldsTable()
                End If

                GetUserScreenFieldsData()
                ' Same filter and order as GetUserScreenFieldsData, so selected records come out
                ' in the user's column order.
                lstrQuery = " SELECT * FROM " & _
                               TABLE_USER_SCREEN_FIELDS & _
                               " WHERE " & _
                               UserScreenFieldBean.f_UsId & _
                               " = " & _
                               mlngUsId & _
                               " AND " & _
                               UserScreenFieldBean.f_ScrId & _
                               " = " & _
                               mintScreenId & _
                               " AND " & _
                               UserScreenFieldBean.f_RowState & _
                               " > 0  ORDER BY " & _
                               UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lobjDataReader = lobjCommand.ExecuteReader()


                If Not lobjDataReader Is Nothing Then
                    While lobjDataReader.Read()

                        lintFieldCount = lobjDataReader.FieldCount
                        ' Records are separated by RECORDSEPARATOR, with none before the first.
                        If larrObj.Length > 0 Then larrObj.Append(RECORDSEPARATOR)

                        ' Every table column, in table order, is written with a trailing
                        ' COLUMNSEPARATOR. This keeps the UserScreenFields enum indexes valid for
                        ' the text SetPreEditUserScreenFields reads back.
                        For lintCounter = 0 To lintFieldCount - 1
                            larrObj.Append(GetStringValue(lobjDataReader.Item(lintCounter)))
                            larrObj.Append(COLUMNSEPARATOR)
                        Next
                        ' Each selected row must reference a loaded catalog field; its display
                        ' name and removable flag come from the catalog entry.
                        lobjScreenField = mobjScreenFieldsHashColl.Item(lobjDataReader.Item(UserScreenFieldBean.f_SfId))
                        larrObj.Append(lobjScreenField.DisplayName)
                        larrObj.Append(COLUMNSEPARATOR)
                        If lobjScreenField.IsRemovable Then
                            larrObj.Append("Y")
                        Else
                            larrObj.Append("N")
                        End If
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append("Y") 'IsDefault flag always "Y" , since only ListField which are of type "Default" are always selected by the user
                        lintCount = lintCount + 1
                    End While

                End If

                For lintCounter = 0 To mobjUserScreenFieldsColl.Count - 1
                    lobjScreenField1 = mobjUserScreenFieldsColl.Item(lintCounter)
                    ' Hashtable.Add throws on a duplicate SFId, which makes the method return the
                    ' error record.
                    lobjUserScreenFieldsBySFId.Add(lobjScreenField1.SFId, lobjScreenField1)

                Next
                lobjScreenField1 = Nothing
                ' Catalog fields the user has not selected are appended as records with a blank
                ' id. A blank id is what makes SetPreEditUserScreenFields fill in the user id,
                ' creation time and row state for them.
                For lintCounter = 0 To mobjScreenFieldsColl.Count - 1
                    lobjScreenFieldCheck = mobjScreenFieldsColl.Item(lintCounter)
                    If Not lobjUserScreenFieldsBySFId.Contains(lobjScreenFieldCheck.SFId) Then
                        lintCount = lintCount + 1
                        larrObj.Append(RECORDSEPARATOR)
                        ' These separators leave USFID, USFUSID and USFModeId empty, so the screen
                        ' id that follows lands in the USFSCRID position.
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(mintScreenId)
                        larrObj.Append(COLUMNSEPARATOR)
                        ' SFId at the USFSFID position and catalog position at USFPosition.
                        larrObj.Append(lobjScreenFieldCheck.SFId)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(lobjScreenFieldCheck.Position)
                        larrObj.Append(COLUMNSEPARATOR)
                        ' Seven separators leave positions 6 to 11 empty, so the width lands in
                        ' the USFFIELD3 position. That is where GetUserScreenFieldsData reads a
                        ' user's column width.
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(lobjScreenFieldCheck.Width)
                        larrObj.Append(COLUMNSEPARATOR)
                        ' USFFIELD4 and USFROWSTATE stay empty; then come display name, removable
                        ' flag and the catalog default flag, matching the three extra columns of
                        ' selected records.
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(COLUMNSEPARATOR)
                        larrObj.Append(lobjScreenFieldCheck.DisplayName)
                        larrObj.Append(COLUMNSEPARATOR)
                        If lobjScreenFieldCheck.IsRemovable Then
                            larrObj.Append("Y")
                        Else
                            larrObj.Append("N")
                        End If
                        larrObj.Append(COLUMNSEPARATOR)
                        If lobjScreenFieldCheck.IsDefault Then
                            larrObj.Append("Y")
                        Else
                            larrObj.Append("N")
                        End If
                    End If

                Next

                ' Count covers both selected and unselected records. Example: 3 selected and 2
                ' unselected give "0||5", RECORDSEPARATOR, then the five records.
                Return "0||" & lintCount & RECORDSEPARATOR & larrObj.ToString()


            Catch ex As Exception
                Logger.WriteLog("Error in GetPreEditUserScreenFields() : " & ex.Message)
                ' Status "1" followed by the message tells the caller the call failed.
                Return "1" & COLUMNSEPARATOR & ex.Message
            Finally
                If Not lobjDataReader Is Nothing Then
                    If Not lobjDataReader.IsClosed Then
                        While lobjDataReader.Read()
                        End While
                        lobjDataReader.Close()
                    End If
                    lobjDataReader = Nothing
                End If
                lobjCommand = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Replaces this screen's user rows with the records in pstrUSFRecords, the edited form of
        ''' GetPreEditUserScreenFields output. Record 0 carries the count in its third field, and
        ''' records 1 to n follow the UserScreenFields index layout. Errors roll back the insert
        ''' transaction and are not logged or rethrown.
        ''' </summary>
        Public Sub SetPreEditUserScreenFields(ByVal pstrUSFRecords As String)
            Dim lintScreenCounter As Integer
            Dim lintNoOfScreens As Integer
            Dim lstrScreenFields() As String

            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lobjRecordSplitter As RecordHelper

            Dim lstrQuery As String
            Dim loobj As Object
            Try
                lobjRecordSplitter = New RecordHelper(pstrUSFRecords)

                ' A blank count means no records are inserted; the delete below still runs.
                If lobjRecordSplitter.getField(0, 2).Trim.Length = 0 Then
                    lintNoOfScreens = 0
                Else
                    ' The count text is converted to Integer implicitly; a non-numeric count
                    ' throws and leads to the rollback path.
                    lintNoOfScreens = lobjRecordSplitter.getField(0, 2)
                End If

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                mobjUserScreenFieldsConn.BeginTransaction()

                ' Removes every row for this screen in the user's database file, committed in its
                ' own transaction before the inserts start.
                lobjCommand.CommandText = " DELETE FROM " & TABLE_USER_SCREEN_FIELDS & " WHERE " & UserScreenFieldBean.f_ScrId & " = " & mintScreenId
                lobjCommand.ExecuteNonQuery()
                lobjCommand.Transaction.Commit()

                loobj = Nothing

                Try

                    ' The highest remaining id is read after the delete, and new ids continue from
                    ' it. Example: max 40 gives 41, 42 and so on.
                    lstrQuery = " SELECT Max(" & _
                                 UserScreenFieldBean.f_Id & _
                                 ")" & _
                                 " FROM " & _
                                 TABLE_USER_SCREEN_FIELDS

                    lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                    lobjCommand.CommandText = lstrQuery
                    loobj = lobjCommand.ExecuteScalar
                    ' An empty table returns DBNull, so numbering starts at 1.
                    If loobj Is System.DBNull.Value Then
                        loobj = 0
                    End If

                Catch ex As Exception 'No rows 

                End Try

                ' All inserts run in one transaction, committed after the loop.
                mobjUserScreenFieldsConn.BeginTransaction()

                For lintScreenCounter = 1 To lintNoOfScreens
                    lstrScreenFields = lobjRecordSplitter.getRecord(lintScreenCounter)
                    ' A blank id marks a field the user just added from the unselected list. It
                    ' gets the user id, row state 1 and the current time, with quotes removed from
                    ' the date text.
                    If lstrScreenFields(0).Trim.Length = 0 Then
                        loobj = loobj + 1
                        lstrScreenFields(0) = loobj
                        lstrScreenFields(1) = mlngUsId
                        lstrScreenFields(14) = 1
                        lstrScreenFields(7) = GetSQLDateValue(Now).Replace("'", "")
                    Else
                        ' Existing records are renumbered too, so every inserted row gets a fresh
                        ' id in input order.
                        loobj = loobj + 1
                        lstrScreenFields(0) = loobj
                    End If

                    ' The insert text takes the screen, field, position and Field3 values from the
                    ' record.
                    lobjCommand.CommandText = GetUserScreenFieldsQuery(lstrScreenFields)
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
                        ' Rolls back the inserts; the delete was already committed separately.
                        lobjCommand.Transaction.Rollback()
                    End If
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Builds one INSERT from a record indexed as in the UserScreenFields enum. It takes the id
        ''' from index 0, screen from 3, field from 4, position from 5 and Field3 from 12. The user
        ''' id, the THICK_CLIENT mode, the creator and the creation time come from the instance and
        ''' the clock, so record values at those indexes are not used. CLng throws on a non-numeric
        ''' value, which sends the caller to its rollback.
        ''' </summary>
        Private Function GetUserScreenFieldsQuery(ByVal lstrRecord() As String) As String

            Dim lstrQuery As New StringBuilder

            lstrQuery.Append("INSERT INTO " & TABLE_USER_SCREEN_FIELDS & " ( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , " & _
             "USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")

            ' Written without quotes; the caller has already replaced it with a numeric id.
            lstrQuery.Append(lstrRecord(0))

            lstrQuery.Append(" , ")

            lstrQuery.Append(mlngUsId)

            lstrQuery.Append(" , ")

            ' Fixed for the time being , because from thick client there is no way to find out who is the caller
            lstrQuery.Append(THICK_CLIENT)

            lstrQuery.Append(" , ")


            lstrQuery.Append(CLng(lstrRecord(3)))

            lstrQuery.Append(" , ")

            lstrQuery.Append(CLng(lstrRecord(4)))

            lstrQuery.Append(" , ")

            lstrQuery.Append(CLng(lstrRecord(5)))

            lstrQuery.Append(" , ")

            lstrQuery.Append(mlngUsId)

            lstrQuery.Append(" , ")

            lstrQuery.Append(GetSQLDateValue(Now))

            lstrQuery.Append(" , ")

            lstrQuery.Append(" Null ")

            lstrQuery.Append(" , ")

            lstrQuery.Append(" Null ")

            lstrQuery.Append(" , ")

            lstrQuery.Append(" Null ")

            lstrQuery.Append(" , ")

            lstrQuery.Append(" Null ")

            lstrQuery.Append(" , ")

            ' Field3 is quoted with embedded quotes doubled, so "a'b" becomes 'a''b'. A Nothing
            ' value here would throw.
            lstrQuery.Append("'" & lstrRecord(12).Replace("'", "''") & "'")

            lstrQuery.Append(" , ")

            lstrQuery.Append(" Null ")

            lstrQuery.Append(" , ")

            ' New rows are active; every query in this class reads only rows with row state above
            ' 0.
            lstrQuery.Append(" 1 ")

            lstrQuery.Append(" ) ")

            Return lstrQuery.ToString

        End Function

        ''' <summary>
        ''' Reads the active row for this screen and sets the source table, stored filter and
        ''' summary flag. It returns True even when no row matches, leaving table and filter empty;
        ''' only an exception gives False.
        ''' </summary>
        Private Function GetScreenData() As Boolean
            Dim lobjDataReader As SQLiteDataReader = Nothing
            Try
                Dim lstrQuery As String = " SELECT * FROM " & _
                                        TABLE_SCREENS & _
                                        " WHERE " & _
                                        ScreenBean.f_Id & _
                                        " = " & _
                                        mintScreenId & _
                                        " AND " & _
                                        ScreenBean.f_RowState & _
                                        " > 0 "

                Dim lobjCommand As SQLiteCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lobjDataReader = lobjCommand.ExecuteReader()
                ' Cleared first, so a missing screen row leaves empty values rather than the ones
                ' from an earlier load.
                mstrSCRTable = ""
                mstrSCRWhereClause = ""
                If Not lobjDataReader Is Nothing Then
                    If lobjDataReader.Read Then
                        ' Table text is used after FROM exactly as stored.
                        mstrSCRTable = lobjDataReader.Item(ScreenBean.f_Tables)
                        mstrSCRWhereClause = GetStringValue(lobjDataReader.Item(ScreenBean.f_WhereClause))

                        ' The column is looked up by name, so a screens table without it still
                        ' loads. In that case the summary flag keeps whatever value it already
                        ' had.
                        mblnSummaryTypeIsPresent = IsColumnPresentInTable(lobjDataReader, "SCRSUMMARYTYPE")
                        If (mblnSummaryTypeIsPresent) Then
                            If Not IsDBNull(lobjDataReader.Item("SCRSUMMARYTYPE")) Then
                                ' DBNull counts as False; any other value goes through
                                ' Convert.ToBoolean.
                                mblnsummaryType = Convert.ToBoolean(lobjDataReader.Item("SCRSUMMARYTYPE"))
                            Else
                                mblnsummaryType = False
                            End If

                        End If


                    End If
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenData() : " & ex.Message)
                Return False
            Finally
                If Not lobjDataReader Is Nothing Then
                    If Not lobjDataReader.IsClosed Then
                        While lobjDataReader.Read()
                        End While
                        lobjDataReader.Close()
                    End If
                    lobjDataReader = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Number of user fields, which SetHeader writes as the column count; 0 if the call fails.
        ''' </summary>
        Private Function GetScreenFieldsCount() As Integer
            Try
                Return mobjUserScreenFieldsColl.Count
            Catch ex As Exception
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Case-insensitive match of pstrColumnName against the reader's column names. The argument
        ''' is trimmed, the column names are not.
        ''' </summary>
        Private Shared Function IsColumnPresentInTable(ByVal pobjDataReader As SQLiteDataReader, ByVal pstrColumnName As String) As Boolean
            For lintCount As Integer = 0 To pobjDataReader.FieldCount - 1
                If pobjDataReader.GetName(lintCount).ToString().ToUpper = pstrColumnName.ToUpper.Trim Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Rebuilds the catalog list and hash from active screen fields in position order. A row
        ''' that fails to become a ScreenField is logged and skipped, and the other rows still load.
        ''' </summary>
        Private Function GetScreenFieldsData() As Boolean
            Dim lobjDataReader As SQLiteDataReader = Nothing
            Dim lobjCommand As SQLiteCommand
            Try
                Dim lstrQuery As String = " SELECT * FROM " & _
                                   TABLE_SCREEN_FIELDS & _
                                   " WHERE " & _
                                   ScreenFieldBean.f_ScrId & _
                                   " = " & _
                                   mintScreenId & _
                                   " AND " & _
                                   ScreenFieldBean.f_RowState & _
                                   " > 0  ORDER BY " & _
                                   ScreenFieldBean.f_Position
                lobjCommand = mobjScreensConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lobjDataReader = lobjCommand.ExecuteReader()
                Dim lobjScreenField As ScreenField
                Dim lstrAggregateFunction As String
                If Not lobjDataReader Is Nothing Then
                    ' New collections replace the old ones, so repeated loads do not add
                    ' duplicates.
                    mobjScreenFieldsColl = New ScreenFieldsArraylist
                    mobjScreenFieldsHashColl = New Hashtable
                    mblnAggregateFunctionIsPresent = IsColumnPresentInTable(lobjDataReader, "SFAggregateFunction")

                    While lobjDataReader.Read()
                        Try

                            ' Aggregate functions are read only for summary screens. Otherwise
                            ' they are empty, and GetDataString then finds no function and shows
                            ' only spaces in the totals row.
                            If mblnsummaryType Then
                                If Not mblnAggregateFunctionIsPresent Then
                                    lstrAggregateFunction = ""
                                Else
                                    If Not IsDBNull(lobjDataReader.Item("SFAggregateFunction")) Then
                                        lstrAggregateFunction = lobjDataReader.Item("SFAggregateFunction")
                                    Else
                                        lstrAggregateFunction = ""
                                    End If
                                End If
                            Else
                                lstrAggregateFunction = ""
                            End If

                            ' Field3 is read through the literal column name "SFFIELD3", while the
                            ' other columns use the ScreenFieldBean names.
                            lobjScreenField = New ScreenField(lobjDataReader.Item(ScreenFieldBean.f_ScrId), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Id), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Name), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_DisplayName), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_DataType), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Type), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Width), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Precision), _
                                                        lobjDataReader.Item(ScreenFieldBean.f_Position), _
                                                        GetStringValue(lobjDataReader.Item("SFFIELD3")), _
                                                        GetStringValue(lobjDataReader.Item(ScreenFieldBean.f_Field4)), _
                                                        GetStringValue(lstrAggregateFunction))
                            ' An empty or null Field1 becomes "0" through the MarketWatchType
                            ' setter.
                            lobjScreenField.MarketWatchType = GetStringValue(lobjDataReader.Item(ScreenFieldBean.f_Field1))
                            ' The list add comes before the hash add, so a duplicate id stays in
                            ' the list while the hash keeps the first field with that id.
                            mobjScreenFieldsColl.Add(lobjScreenField)
                            mobjScreenFieldsHashColl.Add(lobjDataReader.Item(ScreenFieldBean.f_Id), lobjScreenField)

                        Catch ex As Exception
                            Logger.WriteLog("Error in GetScreenFieldsData() : Error while Creating New ScreenField : " & ex.Message)
                        End Try
                    End While
                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetScreenFieldsData() : " & ex.Message)
                Return False
            Finally
                If Not lobjDataReader Is Nothing Then
                    If Not lobjDataReader.IsClosed Then
                        While lobjDataReader.Read()
                        End While
                        lobjDataReader.Close()
                    End If
                    lobjDataReader = Nothing
                End If
                lobjCommand = Nothing
            End Try


        End Function

        ''' <summary>
        ''' Builds the user's column list by joining each active user row, in user position order,
        ''' with its catalog field through the SfId. Catalog values are used except for three
        ''' things: the screen id and position come from the user row, and the width comes from the
        ''' user row's Field3. Rows whose field is not in the catalog are dropped.
        ''' </summary>
        Private Function GetUserScreenFieldsData() As Boolean
            Dim lobjDataReader As SQLiteDataReader = Nothing
            Dim lobjCommand As SQLiteCommand
            Try
                Dim lstrQuery As String = " SELECT * FROM " & _
                                        TABLE_USER_SCREEN_FIELDS & _
                                        " WHERE " & _
                                        UserScreenFieldBean.f_UsId & _
                                        " = " & _
                                        mlngUsId & _
                                        " AND " & _
                                        UserScreenFieldBean.f_ScrId & _
                                        " = " & _
                                        mintScreenId & _
                                        " AND " & _
                                        UserScreenFieldBean.f_RowState & _
                                        " > 0  ORDER BY " & _
                                        UserScreenFieldBean.f_Position
                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrQuery
                lobjDataReader = lobjCommand.ExecuteReader()
                Dim lscreenfield As ScreenField
                Dim lobjScreenField As ScreenField
                If Not lobjDataReader Is Nothing Then

                    ' Replaced only when a reader exists, so a failed query leaves the previous
                    ' list in place.
                    mobjUserScreenFieldsColl = New ArrayList
                    While lobjDataReader.Read()
                        ' Lookup by the reader's SfId object; a missing key gives Nothing and the
                        ' row is skipped below.
                        lobjScreenField = mobjScreenFieldsHashColl.Item(lobjDataReader.Item(UserScreenFieldBean.f_SfId))
                        Try
                            If Not lobjScreenField Is Nothing Then
                                lscreenfield = New ScreenField(lobjDataReader.Item(UserScreenFieldBean.f_ScrId), _
                                                            lobjScreenField.SFId, _
                                                            lobjScreenField.Name, _
                                                            lobjScreenField.DisplayName, _
                                                            lobjScreenField.DataType, _
                                                            lobjScreenField.SFType, _
                                                            GetStringValue(lobjDataReader.Item(UserScreenFieldBean.f_Field3)), _
                                                            lobjScreenField.Precision, _
                                                            lobjDataReader.Item(UserScreenFieldBean.f_Position), _
                                                            lobjScreenField.Field3, _
                                                lobjScreenField.Field4, GetStringValue(lobjScreenField.FunctionType))

                                mobjUserScreenFieldsColl.Add(lscreenfield)

                            End If
                        Catch ex As Exception
                            Logger.WriteLog("Error in GetUserScreenFieldsData() : Error while Creating New ScreenField :  " & ex.Message)
                        End Try

                    End While

                End If
                Return True
            Catch ex As Exception
                Logger.WriteLog("Error in GetUserScreenFieldsData() : " & ex.Message)
                Return False
            Finally
                If Not lobjDataReader Is Nothing Then
                    If Not lobjDataReader.IsClosed Then
                        While lobjDataReader.Read()
                        End While
                        lobjDataReader.Close()
                    End If
                    lobjDataReader = Nothing
                End If
                lobjCommand = Nothing
            End Try


        End Function

        ''' <summary>
        ''' Gives a user their first layout for this screen by inserting one row per default catalog
        ''' field, all in one transaction. An empty catalog returns False and inserts nothing. A
        ''' single failed insert is logged and the loop continues.
        ''' </summary>
        Private Function FillDataInUserScreenFieldsTable() As Boolean
            Dim lintMaxId As Integer
            Dim lintScreenFieldCounter As Integer
            Dim lobjCommand As SQLiteCommand = Nothing
            Dim lobjScreenField As ScreenField
            Dim lstrUserScreenFieldInsertQuery As String


            Try
                ' Holds the number of catalog fields, which is also the loop bound.
                lintMaxId = mobjScreenFieldsColl.Count
                If lintMaxId > 0 Then
                    lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                    mobjUserScreenFieldsConn.BeginTransaction()
                    For lintScreenFieldCounter = 0 To lintMaxId - 1
                        lobjScreenField = mobjScreenFieldsColl.Item(lintScreenFieldCounter)
                        If lobjScreenField.IsDefault Then
                            ' Each insert text reads MAX(id) from inside the open transaction, so
                            ' consecutive inserts take increasing ids. Example: on an empty table
                            ' they get 1, 2, 3.
                            lstrUserScreenFieldInsertQuery = GetUserScreenFieldsInsertCommand(lobjScreenField)
                            Try
                                lobjCommand.CommandText = lstrUserScreenFieldInsertQuery
                                lobjCommand.ExecuteNonQuery()
                            Catch ex As Exception
                                Logger.WriteLog("FillDataInUserScreenFieldsTable() Insert failed for query : " & lstrUserScreenFieldInsertQuery)
                            End Try
                        End If
                    Next
                    ' All inserts from the loop are committed together.
                    lobjCommand.Transaction.Commit()
                    lobjCommand = Nothing
                    Return True
                Else
                    Return False
                End If


            Catch ex As Exception
                Logger.WriteLog("Error in FillDataInUserScreenFieldsTabl() : " & ex.Message)

                If Not lobjCommand Is Nothing Then
                    If Not lobjCommand.Transaction Is Nothing Then
                        lobjCommand.Transaction.Rollback()
                    End If
                End If

                Return False
            Finally
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Builds the INSERT for one catalog field, using the next id after the current maximum,
        ''' this user and screen, the field's position, and its catalog width in the Field3 column.
        ''' Returns "" on error, which makes the caller's ExecuteNonQuery fail and be logged.
        ''' </summary>
        Private Function GetUserScreenFieldsInsertCommand(ByRef pobjScreenField As ScreenField) As String

            Dim lstrQuery As New StringBuilder
            Dim lobjCommand As SQLiteCommand = Nothing

            Dim lobj As Object
            Try

                Dim lstrMaxQuery As String = " SELECT Max(" & _
                                            UserScreenFieldBean.f_Id & _
                                             ")" & _
                                             " FROM " & _
                                             TABLE_USER_SCREEN_FIELDS

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()
                lobjCommand.CommandText = lstrMaxQuery
                lobj = lobjCommand.ExecuteScalar

                ' An empty table gives DBNull, so the first id is 1.
                If lobj Is System.DBNull.Value Then
                    lobj = 0
                End If

                lobj = lobj + 1

                lstrQuery.Append("INSERT INTO UserScreenFields( USFID , USFUSID , USFModeId , USFSCRID , USFSFID , USFPosition , USFCreatedBy , " & _
                "USFCreatedAt , USFLastUpdatedBy , USFLastUpdatedAt , USFFIELD1 , USFFIELD2 , USFFIELD3 , USFFIELD4 , USFROWSTATE ) VALUES ( ")

                lstrQuery.Append(lobj)

                lstrQuery.Append(" , ")

                lstrQuery.Append(mlngUsId)

                lstrQuery.Append(" , ")

                ' Fixed for the time being , because from thick client there is no way to find out who is the caller
                lstrQuery.Append(THICK_CLIENT)

                lstrQuery.Append(" , ")


                lstrQuery.Append(mintScreenId)

                lstrQuery.Append(" , ")

                lstrQuery.Append(pobjScreenField.SFId)

                lstrQuery.Append(" , ")

                lstrQuery.Append(pobjScreenField.Position)

                lstrQuery.Append(" , ")

                lstrQuery.Append(mlngUsId)

                lstrQuery.Append(" , ")

                lstrQuery.Append(GetSQLDateValue(Now))

                lstrQuery.Append(" , ")

                lstrQuery.Append(" Null ")

                lstrQuery.Append(" , ")

                lstrQuery.Append(" Null ")

                lstrQuery.Append(" , ")

                lstrQuery.Append(" Null ")

                lstrQuery.Append(" , ")

                lstrQuery.Append(" Null ")

                lstrQuery.Append(" , ")

                ' The catalog width is stored in USFFIELD3, the column GetUserScreenFieldsData
                ' reads as the user's width.
                lstrQuery.Append(GetSQLStringValue(pobjScreenField.Width))

                lstrQuery.Append(" , ")

                lstrQuery.Append(" Null ")

                lstrQuery.Append(" , ")

                lstrQuery.Append(" 1 ")

                lstrQuery.Append(" ) ")

                Return lstrQuery.ToString
            Catch ex As Exception
                Return ""
            Finally
                If Not lobjCommand Is Nothing Then
                    ' This command is disposed in Finally, along with the one in
                    ' IsDataInUserScreenFields.
                    lobjCommand.Dispose()

                End If
                lobjCommand = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Builds the SELECT with one expression per user field in list order, which GetDataString
        ''' relies on to pair reader columns with fields. Fields named between "$" signs are mapped
        ''' to other columns or expressions, and "''" keeps the column count when no expression
        ''' exists. On error it logs and returns "".
        ''' </summary>
        Private Function GetScreenQuery(Optional ByVal pstrWhereClause As String = "") As String
            Dim lintUserScreenFieldCount As Integer
            Dim lstrQuery As New System.Text.StringBuilder()

            Try
                lintUserScreenFieldCount = mobjUserScreenFieldsColl.Count
                Dim lintCounter As Integer
                Dim lobjScreenField As ScreenField
                Dim lstrBackOfficeIdString As String
                Dim lobjScreenField2 As ScreenField
                lstrQuery.Append(" SELECT ")
                For lintCounter = 0 To lintUserScreenFieldCount - 1

                    lobjScreenField = mobjUserScreenFieldsColl.Item(lintCounter)

                    ' A name must start and end with "$" to count as special; the And operator
                    ' evaluates both tests.
                    If lobjScreenField.Name.StartsWith("$") And lobjScreenField.Name.EndsWith("$") Then
                        If lobjScreenField.Name.ToUpper = ScreenFieldBean.IDENTIFIER.ToUpper Then
                            ' The identifier field selects the column named by its own name with
                            ' the "$" signs removed.
                            lstrQuery.Append(lobjScreenField.Name.Replace("$", ""))
                        ElseIf lobjScreenField.Name.ToUpper = ScreenFieldBean.USER_NAME.ToUpper Or lobjScreenField.Name.ToUpper = ScreenFieldBean.BACKOFFICE_ID.ToUpper Then
                            ' Field3 names a column. An ending of "ID" is replaced by
                            ' "BackOfficeId" and an ending of "BY" gets "LoginId" added; example:
                            ' "enteredby" becomes "ENTEREDBYLoginId". The upper-casing applies to
                            ' the prefix only.
                            lstrBackOfficeIdString = lobjScreenField.Field3.Trim.ToUpper
                            If lstrBackOfficeIdString.EndsWith("ID") Then
                                lstrBackOfficeIdString = lstrBackOfficeIdString.Substring(0, lstrBackOfficeIdString.Length - 2) & "BackOfficeId"
                                lstrQuery.Append(lstrBackOfficeIdString)
                            ElseIf lstrBackOfficeIdString.EndsWith("BY") Then
                                lstrBackOfficeIdString = lstrBackOfficeIdString & "LoginId"
                                lstrQuery.Append(lstrBackOfficeIdString)
                            Else
                                ' Any other Field3 is selected as given.
                                lstrQuery.Append(lobjScreenField.Field3)
                            End If
                        ElseIf lobjScreenField.Name.ToUpper = "$Price$".ToUpper Then
                            ' The price expression is the catalog field's Field4, looked up by
                            ' SFId as a Long; if nothing is found, an empty literal takes the
                            ' column's place.
                            lobjScreenField2 = mobjScreenFieldsHashColl.Item(Long.Parse(lobjScreenField.SFId))
                            If Not lobjScreenField2 Is Nothing Then
                                lstrQuery.Append(lobjScreenField2.Field4)
                            Else
                                lstrQuery.Append("''")
                            End If
                        Else
                            ' Other special fields use Field3 as their expression, or an empty
                            ' literal when it is blank.
                            If Not lobjScreenField.Field3 = Nothing And Not lobjScreenField.Field3.Trim = "" Then
                                lstrQuery.Append(lobjScreenField.Field3)

                            Else
                                lstrQuery.Append("''")
                            End If
                        End If
                    Else

                        ' Ordinary field names are selected exactly as stored.
                        lstrQuery.Append(lobjScreenField.Name)
                    End If
                    ' Commas go between expressions, with none after the last.
                    If Not lintUserScreenFieldCount - 1 = lintCounter Then
                        lstrQuery.Append(" , ")
                    End If

                Next

                lstrQuery.Append(" FROM ")


                ' Table text from the screen row, used without change.
                lstrQuery.Append(mstrSCRTable & "  ")
                ' The caller's filter comes first. Example: caller "A = 1" and stored "B = 2" give
                ' " WHERE A = 1 AND B = 2", while a blank caller filter gives " WHERE B = 2".
                If pstrWhereClause IsNot Nothing AndAlso Not pstrWhereClause.Trim = "" Then
                    lstrQuery.Append(" WHERE ")
                    lstrQuery.Append(pstrWhereClause)
                End If

                If mstrSCRWhereClause IsNot Nothing AndAlso Not mstrSCRWhereClause = "" Then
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
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' True when the user has at least one active row for this screen. Any error returns False,
        ''' so callers then seed the default fields.
        ''' </summary>
        Private Function IsDataInUserScreenFields() As Boolean
            Dim lintCount As Integer
            Dim lobjCommand As SQLiteCommand = Nothing
            Try
                Dim lstrCountQuery As String = " SELECT Count(*) FROM " & _
                                        TABLE_USER_SCREEN_FIELDS & _
                                        " WHERE " & _
                                        UserScreenFieldBean.f_UsId & _
                                        " = " & _
                                        mlngUsId & _
                                        " AND " & _
                                        UserScreenFieldBean.f_ScrId & _
                                        " = " & _
                                        mintScreenId & _
                                        " AND " & _
                                        UserScreenFieldBean.f_RowState & _
                                        " > 0  ORDER BY " & _
                                        UserScreenFieldBean.f_Position

                lobjCommand = mobjUserScreenFieldsConn.CreateCommand()

                lobjCommand.CommandText = lstrCountQuery
                ' The scalar count is converted to Integer implicitly.
                lintCount = lobjCommand.ExecuteScalar()
                If lintCount <= 0 Then
                    Return False
                Else
                    Return True
                End If


            Catch ex As Exception
                Return False
            Finally
                If Not lobjCommand Is Nothing Then
                    lobjCommand.Dispose()
                End If
                lobjCommand = Nothing
            End Try
        End Function

        ''' <summary>
        ''' One field of a screen. Identity, names, type codes, width, precision, position, Field3
        ''' and Field4 are set once by the constructor. FunctionType, Value and MarketWatchType can
        ''' change later. Format info, visibility and alignment are derived from the type code when
        ''' the field is built.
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
            ''' <summary>
            ''' Digit-coded flags; the ScreensConstants.SFTypePosition offsets pick out the hidden,
            ''' alignment, exchange, default and removable digits.
            ''' </summary>
            Private mintType As Integer
            Private mstrField3 As String        'SFField3
            Private mstrField4 As String        'SFField4 = Database column Name
            Private mstrMarketWatchType As String
            Private mstrFunctionType As String  'SFAggregateFunction = Database column fuction type
            Private mstrFormatInfo As String 'string prepared from Datatype and type fields of database for every screenfield
            ''' <summary>
            ''' Last value GetDataString fed into this field's aggregate.
            ''' </summary>
            Private mdblValue As Double
            ''' <summary>
            ''' 0 when the alignment digit is "0", 2 when it is "1", 1 when it is "2"; any other
            ''' digit leaves it at 0.
            ''' </summary>
            Private mintAlignment As Integer
            ''' <summary>
            ''' Cleared by GetSFType when the hidden digit is "1".
            ''' </summary>
            Private mblnVisible As Boolean = True


            Public Sub New(ByVal pintScreenId As Integer, _
                            ByVal pintId As Integer, _
                            ByVal pstrName As String, _
                            ByVal pstrDisplayName As String, _
                            ByVal pintDataType As Integer, _
                            ByVal pintType As Integer, _
                            ByVal pintWidth As Integer, _
                            ByVal pintPrecision As Integer, _
                            ByVal pintPosition As Integer, _
                            ByVal pstrField3 As String, _
                            ByVal pstrField4 As String, _
                            ByVal pstrFunctionType As String)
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
                ' Runs last, after the type and data type are stored, because the format info is
                ' derived from them.
                ProcessData()
            End Sub

            Private Sub ProcessData()
                mstrFormatInfo = GetSFType()
            End Sub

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

            Public ReadOnly Property Field3() As String
                Get
                    Return mstrField3
                End Get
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
            ''' GetDataString rewrites this in upper case and treats a leading "$" as part of the
            ''' function name to strip.
            ''' </summary>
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
            ''' <summary>
            ''' Letter for the format info: "A" for strings, "N" for integers and doubles, "D" for
            ''' every date and time kind, and "" for anything else.
            ''' </summary>
            Private Function GetDataType() As String


                If Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
                    Return "A"
                ElseIf Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
                    Return "N"
                ElseIf Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_TIME Or _
                       Me.mintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
                    Return "D"
                Else
                    Return ""
                End If
            End Function
            ''' <summary>
            ''' Pads the type number with leading zeros to TYPE_STRING_LENGTH and reads single
            ''' digits at fixed offsets. It returns the hidden or show marker, then the alignment
            ''' marker, then the data type letter, then the exchange digit. It also sets mblnVisible
            ''' and mintAlignment as it goes.
            ''' </summary>
            Private Function GetSFType() As String
                Dim lstrHiddentype As String
                Dim lstrTypeString As String
                lstrTypeString = Me.mintType
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")  ' Padding handles the
                ' situation , some field type 00101 is stored as int 101 , we need to handle this
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.HIDDEN_POSITION, 1) = "1" Then
                    lstrHiddentype = ScreensConstants.DisplayColumnNamesConstants.hiddenField
                    mblnVisible = False
                Else
                    lstrHiddentype = ScreensConstants.DisplayColumnNamesConstants.showField
                    mblnVisible = True
                End If

                ' Only "1" gives the right-alignment marker, so a "2" digit gets the left marker
                ' even though mintAlignment becomes 1.
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    lstrHiddentype = lstrHiddentype & ScreensConstants.DisplayColumnNamesConstants.rightAlignment
                Else
                    lstrHiddentype = lstrHiddentype & ScreensConstants.DisplayColumnNamesConstants.leftAlignment
                End If
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "0" Then
                    mintAlignment = 0
                ElseIf lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "1" Then
                    mintAlignment = 2
                ElseIf lstrTypeString.Substring(ScreensConstants.SFTypePosition.ALIGNMENT_POSITION, 1) = "2" Then
                    mintAlignment = 1
                End If

                lstrHiddentype = lstrHiddentype & GetDataType()
                lstrHiddentype = lstrHiddentype & lstrTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                Return lstrHiddentype
            End Function
            ''' <summary>
            ''' The exchange digit of the padded type string, converted to Integer on return.
            ''' </summary>
            Public ReadOnly Property ExchangeId() As Integer
                Get
                    Dim lstrTypeString As String
                    lstrTypeString = Me.mintType
                    lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")

                    Return lstrTypeString.Substring(ScreensConstants.SFTypePosition.EXCHANGE_POSITION, 1)
                End Get
            End Property


            ''' <summary>
            ''' True when the default digit is "1". FillDataInUserScreenFieldsTable seeds only these
            ''' fields, and GetPreEditUserScreenFields reports this flag for unselected fields.
            ''' </summary>
            Public Function IsDefault() As Boolean
                Dim lstrTypeString As String
                lstrTypeString = Me.mintType
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.DEFAULT_POSITION, 1) = "1" Then
                    Return True
                Else
                    Return False

                End If
            End Function

            ''' <summary>
            ''' True when the removable digit is "1"; GetPreEditUserScreenFields reports it as "Y"
            ''' or "N".
            ''' </summary>
            Public Function IsRemovable() As Boolean
                Dim lstrTypeString As String
                lstrTypeString = Me.mintType
                lstrTypeString = lstrTypeString.PadLeft(ScreensConstants.SFTypePosition.TYPE_STRING_LENGTH, "0")
                If lstrTypeString.Substring(ScreensConstants.SFTypePosition.REMOVABLE_POSITION, 1) = "1" Then
                    Return True
                Else
                    Return False
                End If

            End Function
            ''' <summary>
            ''' Blank or null input is stored as "0", so the getter returns "0" rather than an empty
            ''' value once the field has been set.
            ''' </summary>
            Public Property MarketWatchType() As String
                Set(value As String)
                    If value Is Nothing OrElse value.Trim.Length = 0 Then
                        mstrMarketWatchType = "0"
                    Else
                        mstrMarketWatchType = value
                    End If
                End Set
                Get
                    Return mstrMarketWatchType
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Index of each column in a user screen fields record as split from the edit text; the
        ''' literal indexes used by SetPreEditUserScreenFields and GetUserScreenFieldsQuery follow
        ''' this order.
        ''' </summary>
        Private Enum UserScreenFields
            USFID = 0
            USFUSID = 1
            USFModeId = 2
            USFSCRID = 3
            USFSFID = 4
            USFPosition = 5
            USFCreatedBy = 6
            USFCreatedAt = 7
            USFLastUpdatedBy = 8
            USFLastUpdatedAt = 9
            USFFIELD1 = 10
            USFFIELD2 = 11
            USFFIELD3 = 12
            USFFIELD4 = 13
            USFROWSTATE = 14
        End Enum


    End Class


End Namespace
