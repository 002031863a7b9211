' Helpers for a local SQLite store reached through the Finisar provider: they open per-user
' database files under the application folder, create tables, and run insert and update statements
' built as plain SQL text. The GetSQL*Value1 functions turn values into padded SQL literals. The
' GetCreateQuery, GetInsertQuery and GetUpdateQuery builders splice those literals into statements
' from 1-based name and value arrays. ExecuteInsertQuery or ExecuteUpdateQuery then run the
' statements on a connection that OpenDatabase or OpenUserSpecificDatabase set up, and
' OpenDatabase checks every connection it finds open for a SysInfo table. GetFormattedValue and
' GetStringDate read numeric dates as seconds counted from 1 January 1980.
Imports Finisar.SQLite
Imports Infrastructure
Imports ScreensConstants

Public Class LocalDbUtility
    ''' <summary>
    ''' A fixed, zero-padded, 24-hour layout, so stored date text sorts in the same order as the
    ''' dates themselves when SQLite compares it as text.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Picks the literal form by runtime type. Strings are quoted with embedded single quotes
    ''' doubled, Short, Integer and Long go out as bare digits, and DateTime is quoted in
    ''' DATE_FORMAT. DBNull and every other type, such as Double, Decimal or Boolean, become Null.
    ''' The padding spaces let callers concatenate results without adding separators.
    ''' </summary>
    Public Shared Function GetSQLValue1(ByVal pobjValue) As String
        If pobjValue Is System.DBNull.Value = True Then
            Return " Null "
        ElseIf pobjValue.GetType Is GetType(String) Then
            Return " '" & Replace(pobjValue, "'", "''") & "' "
        ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
            Return pobjValue
        ElseIf pobjValue.GetType Is GetType(DateTime) Then
            Return " '" & CDate(pobjValue).ToString(DATE_FORMAT) & "' "
        End If
        Return " Null "
    End Function

    ''' <summary>
    ''' Nothing, empty and whitespace-only input all become Null; otherwise the trimmed text is
    ''' quoted, so "O'Brien " gives " 'O''Brien' ".
    ''' </summary>
    Public Shared Function GetSQLStringValue1(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If

        If pstrValue.Trim = "" Then
            Return " Null "
        End If
        Return " '" & Replace(pstrValue.Trim, "'", "''") & "' "
    End Function

    ''' <summary>
    ''' Blank input gives Null. Text is otherwise passed through untrimmed and unquoted as a numeric
    ''' literal, except that text containing a comma is quoted as a string, so "1,5" gives '1,5'
    ''' rather than two values in the statement.
    ''' </summary>
    Public Shared Function GetSQLNumericValue1(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If

        If pstrValue.Trim = "" Then
            Return " Null "
        End If
        If pstrValue.IndexOf(","c) >= 0 Then
            Return "'" & pstrValue.Replace("'", "''") & "'"
        End If
        Return pstrValue
    End Function

    ''' <summary>
    ''' Input is parsed with DateTime.Parse under the current culture and rewritten in DATE_FORMAT.
    ''' Text that does not parse raises FormatException to the caller, since nothing here catches
    ''' it.
    ''' </summary>
    Public Shared Function GetSQLDateValue1(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If

        If pstrValue.Trim = "" Then
            Return " Null "
        End If
        Return " '" & DateTime.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
    End Function

    ''' <summary>
    ''' Turns a stored value into display text according to pintDataType. Every block that does not
    ''' match leaves the result at "", and any exception inside the date and boolean blocks also
    ''' leaves "".
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, _
                                            ByVal pintDataType As Integer, _
                                            ByVal pintPresion As Integer, _
                                            ByVal pstrField3 As String) As String
        Dim strReturnValue As String = ""

        If pintDataType = DataType.DATA_TYPE_STRING Then
            If pobjValue Is System.DBNull.Value Then
                strReturnValue = ""
            Else
                strReturnValue = pobjValue
            End If
        End If

        ' Numbers: Nothing returns "0" at once, while DBNull and non-numeric values are treated as
        ' "0". A positive pintPresion means the stored value is scaled by 10^pintPresion, so
        ' "12345" with precision 2 gives 12345 / 100 = 123.45. A zero value skips the division.
        If pintDataType = DataType.DATA_TYPE_INTEGER Or pintDataType = DataType.DATA_TYPE_DOUBLE Then
            If pobjValue Is Nothing Then
                Return "0"
            ElseIf pobjValue Is System.DBNull.Value Then
                pobjValue = "0"
            End If

            If IsNumeric(pobjValue) = False Then
                strReturnValue = "0"
            Else
                strReturnValue = pobjValue
            End If
            If pintPresion > 0 Then
                If CDbl(strReturnValue) <> 0 Then
                    ' Builds the power of ten as text, so precision 3 gives "1000" and then
                    ' 1000.0.
                    Dim intFactor As Double = Convert.ToDouble("1" & StrDup(pintPresion, "0"))
                    strReturnValue = Double.Parse(Convert.ToDouble(strReturnValue) / intFactor)
                End If
            ElseIf IsNumeric(pobjValue) Then
                strReturnValue = pobjValue
            End If

            ' For doubles only, a numeric pstrField3 sets the number of decimals shown. For
            ' example, 123.45 with "3" is formatted by FormatNumber as 123.450, with grouping left
            ' to the default setting.
            If pintDataType = DataType.DATA_TYPE_DOUBLE Then
                If strReturnValue.Length > 0 And pstrField3 <> "" Then
                    If IsNumeric(pstrField3) = True Then
                        strReturnValue = FormatNumber(strReturnValue, Integer.Parse(pstrField3), TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    End If
                End If
            End If

        End If

        ' All five date kinds hold seconds since 1980-01-01, and DBNull, zero or negative values
        ' show as blank. DATE and PURE_DATE give the short date, while DATE_TIME and
        ' PURE_DATE_TIME give the full default text.
        If pintDataType = DataType.DATA_TYPE_DATE Or pintDataType = DataType.DATA_TYPE_DATE_TIME Or pintDataType = DataType.DATA_TYPE_TIME Or pintDataType = DataType.DATA_TYPE_PURE_DATE Or pintDataType = DataType.DATA_TYPE_PURE_DATE_TIME Then
            If pobjValue Is System.DBNull.Value OrElse pobjValue <= 0 Then
                strReturnValue = ""

            Else
                Try
                    Dim dateValue As DateTime = New DateTime(1980, 1, 1)
                    ' For example, 86400 seconds gives 1980-01-02 00:00:00. A value too large for
                    ' DateTime throws, and the catch below leaves the result blank.
                    dateValue = dateValue.AddSeconds(pobjValue)

                    If pintDataType = DataType.DATA_TYPE_DATE Then
                        strReturnValue = dateValue.ToShortDateString()
                    ElseIf pintDataType = DataType.DATA_TYPE_DATE_TIME Then
                        strReturnValue = dateValue.ToString
                    ElseIf pintDataType = DataType.DATA_TYPE_TIME Then
                        ' The DateTime has Unspecified kind, so ToLocalTime treats it as UTC and
                        ' shifts it to local time. The text after the first space is then kept, so
                        ' "1/2/1980 10:30:00 AM" gives "10:30:00 AM" in a culture that writes the
                        ' date, a space and then the time.
                        strReturnValue = dateValue.ToLocalTime
                        strReturnValue = strReturnValue.Substring(strReturnValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = DataType.DATA_TYPE_PURE_DATE Then
                        strReturnValue = dateValue.ToShortDateString()
                    ElseIf pintDataType = DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strReturnValue = dateValue.ToString
                    End If

                Catch ex As Exception
                    'do nothing
                End Try

            End If
        End If
        ' Expiry dates use the same 1980 seconds count, but zero and negative values are not
        ' blanked here. Only the date part is kept, so assigning it to the string drops the time
        ' of day.
        If pintDataType = DataType.DATA_TYPE_EXPIRY_DATE Then

            If pobjValue Is System.DBNull.Value Then
                strReturnValue = ""

            Else
                Try
                    Dim dateValue As DateTime = New DateTime(1980, 1, 1)
                    dateValue = dateValue.AddSeconds(pobjValue)
                    strReturnValue = dateValue.Date

                Catch ex As Exception
                    'do nothing
                End Try

            End If

        End If

        ' pstrField3 holds display texts separated by "|", indexed by the value: with "No|Yes", 1
        ' or "Y" gives "Yes" and 0 or "N" gives "No". Any other text returns "". A numeric value
        ' outside the list raises an exception inside the Try, which leaves the result "".
        If pintDataType = DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> "" Then
                    Dim arrTrue_False As String()
                    Dim intIndex As Integer
                    arrTrue_False = pstrField3.Split("|"c)
                    If IsNumeric(pobjValue) Then
                        intIndex = Convert.ToInt16(pobjValue)
                    Else
                        If CStr(pobjValue).ToUpper = "N" Then
                            intIndex = 0
                        ElseIf CStr(pobjValue).ToUpper = "Y" Then
                            intIndex = 1
                        Else
                            Return ""
                        End If
                    End If

                    strReturnValue = arrTrue_False(intIndex)
                End If
            Catch ex As Exception

            End Try

        End If

        Return strReturnValue
    End Function

    ''' <summary>
    ''' Passes strings, Short, Integer, Long and DateTime back as text, and returns "" for DBNull or
    ''' any other type.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        If pobjValue Is System.DBNull.Value Then
            ' A DBNull value has type DBNull, so neither type test matches and this branch ends at
            ' the "" below.
            If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(DateTime) Then
                Return ""
            ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
                Return "0"
            End If
            Return ""
        End If

        If pobjValue.GetType Is GetType(String) Then
            Return pobjValue
        ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) Or pobjValue.GetType Is GetType(Long) Then
            Return pobjValue
        ElseIf pobjValue.GetType Is GetType(DateTime) Then
            Return pobjValue
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Reads pdblDate as seconds after 1980-01-01 and returns the default date-time text. Zero or
    ''' negative values give "", as does any failure in the date arithmetic, such as an out-of-range
    ''' value.
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Try
            If pdblDate <= 0 Then
                Return ""
            End If
            Return DateAdd(DateInterval.Second, pdblDate, New DateTime(1980, 1, 1)).ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The match ignores case, so "buy", "BUY" and "Buy" all give "1". Any text other than buy or
    ''' sell gives "".
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Select Case pstrBuySell.ToUpper
            Case "Buy".ToUpper
                Return "1"
            Case "Sell".ToUpper
                Return "2"

        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The inverse of GetBuySellId. Only the exact texts "1" and "2" match, so numeric text such as
    ''' "01" or "3" also gives "".
    ''' </summary>
    Public Shared Function GetBuySellString(ByVal pstrBuySell As String) As String
        If IsNumeric(pstrBuySell) = False Then
            Return ""
        End If
        Select Case pstrBuySell
            Case "1"
                Return "Buy"
            Case "2"
                Return "Sell"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' A new connection is built only when pobjConnection is Nothing. Its file is
    ''' StartupPath\pstrDataSource.db, and pstrDataSource may carry a subfolder. New=True is passed
    ''' only on request, and an existing connection that is not open returns True untouched.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim strCreateNewFile As String
        Try
            strCreateNewFile = "False"
            If pobjConnection Is Nothing Then
                pobjConnection = New SQLiteConnection
                If pblnCreateNewFile Then
                    strCreateNewFile = "True"
                End If
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;New=" & strCreateNewFile & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If
            If pobjConnection.State = ConnectionState.Open Then
                ' Every open connection gets the SysInfo table before it is handed back, so the
                ' result reflects whether that table exists or could be created.
                Return CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            ' On failure a half-opened connection is closed and the ByRef variable is cleared
            ' before the exception is rethrown, so the caller never keeps a broken connection.
            If Not pobjConnection Is Nothing Then
                If pobjConnection.State <> ConnectionState.Closed Then
                    pobjConnection.Close()
                End If
            End If
            pobjConnection = Nothing
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each user id gets its own folder under the application folder, created on first use. When
    ''' the .db file does not exist yet, New=True is forced regardless of pblnCreateNewFile.
    ''' Exceptions rethrown by OpenDatabase are turned into False here.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Try
            If System.IO.Directory.Exists(Application.StartupPath & "\" & plngUserIdForConnection) = False Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\" & plngUserIdForConnection)
            End If
            If System.IO.File.Exists(Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db") = True Then
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            End If
            Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database only when no connection is passed in. If the table already exists,
    ''' pstrCreateQuery is not run and the result is True. Any failure, including a failing create
    ''' statement, returns False without logging.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection, _
                                                   ByVal plngUserIdForConnection As Long, _
                                                   ByVal pstrCreateQuery As String, _
                                                   ByVal pstrDatabase As String, _
                                                   ByVal pstrTable As String _
                                                   ) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Dim strCreateQuery As String
        Try
            If pobjConnection Is Nothing Then
                If OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) = False Then
                    Return False
                End If
            End If

            If pobjConnection Is Nothing = False Then
                If DoesTableExist(pstrTable, pobjConnection) Then
                    Return True
                End If
                strCreateQuery = pstrCreateQuery
                objCommand = pobjConnection.CreateCommand
                objCommand.CommandText = strCreateQuery
                objCommand.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If objCommand Is Nothing = False Then
                objCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Names are read from index 1 to pintNumberOfColumns, so index 0 is ignored, and empty entries
    ''' are skipped. For example, {_, "A INT", "", "B TEXT"} with 3 columns gives " CREATE TABLE T (
    ''' A INT, B TEXT ) ". An index beyond the array makes the function return "".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim strCreateQuery As New System.Text.StringBuilder
        Dim intCount As Integer
        Try
            strCreateQuery.Append(" CREATE TABLE " & pstrTableName & " ( ")
            For intCount = 1 To pintNumberOfColumns
                If pstrNames(intCount) = "" Then
                    Continue For
                End If
                strCreateQuery.Append(pstrNames(intCount))
                If intCount <> pintNumberOfColumns Then
                    strCreateQuery.Append(", ")
                End If
            Next
            ' When the last entries are empty, the separator added after the last real column is
            ' left dangling, so it is cut off here.
            If strCreateQuery.ToString.EndsWith(", ") Then strCreateQuery.Length -= 2
            strCreateQuery.Append(" ) ")
            Return strCreateQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Uses the same 1-based layout for names and values. The values are appended verbatim, so they
    ''' must already be SQL literals such as those the GetSQL*Value1 functions return. Empty names
    ''' are not skipped here, and any indexing error returns "".
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim intCount As Integer
        Dim strInsert As New System.Text.StringBuilder
        Try
            strInsert.Append("INSERT INTO " & pstrTableName & " ( ")
            For intCount = 1 To pintNumberOfColumns
                strInsert.Append(pstrNames(intCount))
                If intCount <> pintNumberOfColumns Then
                    strInsert.Append(", ")
                End If
            Next
            strInsert.Append(" ) VALUES ( ")
            For intCount = 1 To pintNumberOfColumns
                strInsert.Append(pstrValues(intCount))
                If intCount <> pintNumberOfColumns Then
                    strInsert.Append(", ")
                End If
            Next
            strInsert.Append(" ) ")
            Return strInsert.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' pintUpdateKeyIndex is a 0-based array of 1-based column positions. Key columns are left out
    ''' of SET and joined with AND in WHERE. For example, keys {1} over A=1, B=2, C=3 give "UPDATE T
    ''' SET B=2, C=3 WHERE A=1".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex() As Integer, ByVal pintNumberOfColumns As Integer) As String
        Dim intCount As Integer
        Dim intCount1 As Integer
        Dim strUpdate As New System.Text.StringBuilder
        Dim intUpdateIndex As Integer = 0
        Try
            strUpdate.Append("UPDATE " & pstrTableName & " SET ")
            For intCount = 1 To pintNumberOfColumns
                ' Searches the key list for the current column. intUpdateIndex keeps its old value
                ' between columns, but that value is always an earlier column, so it equals
                ' intCount only when this column is a key.
                For intCount1 = 1 To pintUpdateKeyIndex.Length
                    If intCount = pintUpdateKeyIndex(intCount1 - 1) Then
                        intUpdateIndex = intCount
                        Exit For
                    End If

                Next

                If intUpdateIndex <> intCount Then
                    strUpdate.Append(pstrNames(intCount) & "=" & pstrValues(intCount))
                    If intCount <> pintNumberOfColumns Then
                        strUpdate.Append(", ")
                    End If
                End If

            Next
            ' When the last column is a key, the separator written after the previous column is
            ' left over and is removed here.
            If strUpdate.ToString.EndsWith(", ") Then strUpdate.Length -= 2
            strUpdate.Append(" WHERE ")
            For intCount = 0 To pintUpdateKeyIndex.Length - 1
                If intCount = 0 Then
                    strUpdate.Append(pstrNames(pintUpdateKeyIndex(intCount)) & "=" & pstrValues(pintUpdateKeyIndex(intCount)))
                Else
                    strUpdate.Append(" AND  " & pstrNames(pintUpdateKeyIndex(intCount)) & "=" & pstrValues(pintUpdateKeyIndex(intCount)))
                End If

            Next


            Return strUpdate.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Two-key form. Only the first key column is left out of SET, so the second key column is both
    ''' assigned in SET and tested in WHERE.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String, ByVal pintUpdateKeyIndex As Integer, ByVal pintUpdateKeyIndex1 As Integer, ByVal pintNumberOfColumns As Integer) As String
        Dim intCount As Integer
        Dim strUpdate As New System.Text.StringBuilder
        Try
            strUpdate.Append("UPDATE " & pstrTableName & " SET ")
            For intCount = 1 To pintNumberOfColumns
                If pintUpdateKeyIndex = intCount Then
                Else
                    strUpdate.Append(pstrNames(intCount) & "=" & pstrValues(intCount))
                    If intCount <> pintNumberOfColumns Then
                        strUpdate.Append(", ")
                    End If
                End If

            Next
            If strUpdate.ToString.EndsWith(", ") Then strUpdate.Length -= 2
            strUpdate.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            strUpdate.Append(" AND " & pstrNames(pintUpdateKeyIndex1) & "=" & pstrValues(pintUpdateKeyIndex1))
            Return strUpdate.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Matches the name against sqlite_master without regard to case, so "SysInfo" finds a table
    ''' created as SYSINFO. Errors log the table and connection string and report False, and the
    ''' command is always disposed.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim intCount As Object
        Dim objCommand As SQLiteCommand = Nothing
        Try
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT Count(*) FROM sqlite_master WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            intCount = objCommand.ExecuteScalar()
            If intCount Is Nothing Then
                Return False
            ElseIf intCount > 0 Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Logger.WriteLog("Error in DoesTableExist : Table : " & pstrTableName)
            Logger.WriteLog("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Return False
        Finally
            If objCommand Is Nothing = False Then
                Call objCommand.Dispose()
            End If
            objCommand = Nothing
            intCount = Nothing
            objCommand = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Convenience form. Passing no command makes the function below create and dispose its own,
    ''' and the success flag is discarded.
    ''' </summary>
    Public Shared Sub ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String)
        Dim objCommand As SQLiteCommand = Nothing
        ExecuteInsertQuery(pobjConnection, pstrInsertQuery, objCommand)
    End Sub

    ''' <summary>
    ''' Reuses the caller's command when one is given, which stays owned by the caller and is not
    ''' disposed; otherwise a temporary command is created and disposed. Failures are logged with
    ''' the query text and return False instead of throwing.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Try
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrInsertQuery
            objCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteInsertQuery : " & ex.Message)
            Logger.WriteLog("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand Is Nothing = False Then
                objCommand.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Behaves like ExecuteInsertQuery: it reuses a supplied command or creates and disposes its
    ''' own, logs failures and returns False.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Try
            If pobjCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand
            Else
                objCommand = pobjCommand
            End If
            objCommand.CommandText = pstrUpdateQuery
            objCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in ExecuteUpdateQuery : " & ex.Message)
            Logger.WriteLog("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Return False
        Finally
            If pobjCommand Is Nothing AndAlso objCommand Is Nothing = False Then
                objCommand.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Creates SYSINFO with the client version and two update-time text columns when it is missing.
    ''' The result is False when the connection is not open or the create fails.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand
        Try
            If pobjConnection.State = ConnectionState.Open Then


                If DoesTableExist("SysInfo", pobjConnection) = False Then
                    objCommand = pobjConnection.CreateCommand
                    objCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                    objCommand.ExecuteNonQuery()
                    objCommand = Nothing
                End If
                Return True
            End If
        Catch ex As Exception
            objCommand = Nothing
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads CLIENTVERSION from the first SysInfo row as a Long. The result is "0" when the table
    ''' is empty, the value cannot be converted, or opening fails.
    ''' </summary>
    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String
        Dim objCommand As SQLiteCommand = Nothing
        Dim objDataReader As SQLiteDataReader = Nothing
        Try
            If OpenDatabase(pobjConnection, pstrDataSource) Then
                objCommand = pobjConnection.CreateCommand()
                objCommand.CommandText = " SELECT * FROM SysInfo "
                objDataReader = objCommand.ExecuteReader()
                If objDataReader.Read Then
                    Dim lngVersion As Long
                    lngVersion = CLng(objDataReader.Item("CLIENTVERSION"))
                    Return "" & lngVersion
                End If
            End If
            Return "0"
        Catch ex As Exception
            Return "0"
        Finally
            If objDataReader Is Nothing = False Then
                If objDataReader.IsClosed = False Then
                    ' Remaining rows are read to the end before Close.
                    Do While objDataReader.Read()
                    Loop
                    objDataReader.Close()
                End If
                objDataReader = Nothing
            End If
            If objCommand Is Nothing = False Then
                objCommand = Nothing
            End If


        End Try
    End Function

    ''' <summary>
    ''' Returns the largest value in the column, or 0 when the table is empty because MAX yields
    ''' NULL. It returns -1 after logging any error, so callers can tell an empty table from a
    ''' failed query.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim objCommand As SQLiteCommand = Nothing
        Try
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
            Dim intId As Object = objCommand.ExecuteScalar()
            If intId Is Nothing OrElse intId Is System.DBNull.Value Then
                Return 0
            Else
                Return CInt(intId)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in GetMaxId : " & ex.Message)
            Return -1
        Finally
            If objCommand Is Nothing = False Then
                objCommand.Dispose()
            End If
        End Try
    End Function


End Class
