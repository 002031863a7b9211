' Shared helpers for a local SQL Server database. Value formatters turn .NET values or text into
' SQL literal text, and query builders join parallel column-name and value arrays into CREATE
' TABLE, INSERT and UPDATE statements. Connection helpers create or open per-user databases. A
' typical path is checkNCreateDataBase to make sure the database and its .mdf/.ldf files exist,
' then OpenUserSpecificDatabase or OpenDatabase to connect, then CreateUserSpecificTable guarded
' by DoesTableExist, then ExecuteInsertQuery or ExecuteUpdateQuery with text from GetInsertQuery
' or GetUpdateQuery filled by the GetSQL*Value formatters. The connection helpers read the
' instance name, user name and password from shared fields, so these must be set before the first
' connection is built, and numeric date fields are counted in seconds from a 1980-01-01 base.
Imports SQLite.NET
Imports System.Data.SqlClient
Imports System.Text

<Serializable()> Public Class LocalDbUtilitySQL

    ''' <summary>
    ''' Layout used by GetSQLDateValue: four-digit year, month and day, then 24-hour time, so the
    ''' text sorts in time order.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
    Public Shared mstrApplicationPath As String
    ''' <summary>
    ''' When non-empty, replaces the default SQLEXPRESS instance name in the connection strings
    ''' built by OpenDatabase and checkNCreateDataBase.
    ''' </summary>
    Public Shared mstrLDBInstanceName As String = "" 'Added for the Instance name
    ''' <summary>
    ''' Login name placed in every connection string built here; read and written through
    ''' DataBaseUserName.
    ''' </summary>
    Private Shared mstrDatabaseUserName As String = "sa" ' change it in Dt_classes to get the original
    ''' <summary>
    ''' Password paired with mstrDatabaseUserName in the connection strings; read and written
    ''' through DataBasePassword.
    ''' </summary>
    Private Shared mstrDatabasePassword As String = "<database-password>" ' change it in Dt classes to get the original 

    ''' <summary>
    ''' Turns a boxed value into SQL literal text according to its runtime type. DBNull becomes
    ''' Null, strings are quoted with each single quote doubled (O'Brien gives 'O''Brien'), Short,
    ''' Integer and Long are written bare, and Date is quoted. Any other type, such as Double,
    ''' Decimal or Boolean, yields an empty string, which leaves an empty slot in a query built from
    ''' the result.
    ''' </summary>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String
        If pobjValue Is DBNull.Value Then
            Return " Null "
        ElseIf pobjValue.GetType Is GetType(String) Then
            Return " '" & Replace(pobjValue, "'", "''") & "' "
        ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
            Or pobjValue.GetType Is GetType(Long) Then
            Return CType(pobjValue, String)
        ElseIf pobjValue.GetType Is GetType(Date) Then
            ' The Date goes through the current culture's default conversion, so the quoted text
            ' follows the machine's date settings rather than DATE_FORMAT.
            Return " '" & pobjValue & "' "
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Produces a quoted literal from trimmed, upper-cased text with single quotes doubled, and
    ''' gives Null for Nothing, empty or all-blank input. Example: "  it's " yields " 'IT''S' "; the
    ''' padding spaces come from the method, not from the input.
    ''' </summary>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String

        'This function is a wrapper function which is needed by the Database routines

        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Return " '" & pstrValue.Trim.ToUpper.Replace("'", "''") & "' "
        End If
    End Function

    ''' <summary>
    ''' Validates numeric text without reformatting it. Nothing or blank input gives Null, and so
    ''' does text that fails to parse.
    ''' </summary>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String

        'This function is a wrapper function which is needed by the Database routines

        If pstrValue Is Nothing Then pstrValue = ""
        If pstrValue.Trim = "" Then
            Return " Null "
        Else
            Dim decValue As Decimal
            ' Float style with the invariant culture allows surrounding white space, a sign, a '.'
            ' decimal point and an exponent, but no thousands separator. So "1,5" gives Null,
            ' while " 12.5" passes and is returned with its leading space, because the untrimmed
            ' original is returned.
            If Decimal.TryParse(pstrValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, decValue) Then
                Return pstrValue
            End If
            Return " Null "
        End If
    End Function

    ''' <summary>
    ''' Parses the text with the current culture's rules and writes it back out in DATE_FORMAT.
    ''' Blank input gives Null; a parse failure is swallowed by the empty Catch and execution falls
    ''' through to the final Null.
    ''' </summary>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        'This function is a wrapper function which is needed by the Database routines
        Try
            If pstrValue Is Nothing Then pstrValue = ""
            If pstrValue.Trim = "" Then
                Return " Null "
            Else
                Return " '" & Date.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
            End If
        Catch ex As Exception
        Finally
        End Try
        Return " Null "
    End Function

    ''' <summary>
    ''' Accepts only the exact day-month-year layout dd-MM-yyyy HH:mm:ss and rewrites it year-first
    ''' with the same time. Text in any other layout throws inside the Try and ends as Null.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String
        'This function is a wrapper function which is needed by the Database routines
        Try

            If pstrValue Is Nothing Then pstrValue = ""
            If pstrValue.Trim = "" Then
                Return " Null "
            Else
                Dim objDatetimeObj As DateTime = DateTime.ParseExact(pstrValue, "dd-MM-yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                ' No padding spaces surround the quotes here, unlike the other GetSQL*Value
                ' methods.
                Return "'" + Format(objDatetimeObj, "yyyy-MM-dd HH:mm:ss") + "'"
            End If
        Catch ex As Exception

        End Try
        Return " Null "

    End Function

    ''' <summary>
    ''' Converts a stored value to display text according to a ScreensConstants.DataType code. Each
    ''' type family is handled by its own If block, and a code that matches none leaves the empty
    ''' string. pintPresion is the number of implied decimal places for DATA_TYPE_DOUBLE. pstrField3
    ''' is either a FormatNumber digit count for doubles or a pipe-separated list of labels for
    ''' booleans.
    ''' </summary>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, ByVal pintDataType As Integer, Optional ByVal pintPresion As Integer = 2, Optional ByVal pstrField3 As String = "") As String

        'This function is a wrapper function which is needed by the Database routines
        Dim lstrValue As String = ""
        ' Strings pass through unchanged, and DBNull becomes empty text.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is DBNull.Value Then
                lstrValue = ""
            Else
                lstrValue = pobjValue
            End If
        End If

        If pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE Then
            ' Nothing returns "0" straight away. DBNull is instead replaced by "0" and carries on
            ' through the scaling below, ending as "0".
            If pobjValue Is Nothing Then Return "0"
            If pobjValue Is DBNull.Value Then pobjValue = "0"
            ' Non-numeric input is shown as zero rather than raising an error.
            If Not IsNumeric(pobjValue) Then
                lstrValue = "0"
            Else
                lstrValue = pobjValue
            End If

            ' Doubles are stored as scaled whole numbers. With precision 2, 12345 becomes 123.45,
            ' and 1200 becomes 12, then "12.", then "12.00". A zero value skips the block and
            ' stays "0", with no decimals added.
            If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) AndAlso (pintPresion > 0) Then
                If lstrValue <> 0 Then
                    ' The divisor is 1 followed by pintPresion zeros.
                    Dim intdec As Double = Math.Pow(10, pintPresion)
                    lstrValue = (Convert.ToDouble(lstrValue)) / intdec
                    ' PadRight only lengthens the text, so a quotient with more digits than
                    ' pintPresion keeps them; for example 12345.6 with precision 2 gives 123.456.
                    Dim intdecval As Integer = lstrValue.IndexOf(".")
                    If intdecval = -1 Then
                        lstrValue = lstrValue & "."
                        intdecval = lstrValue.IndexOf(".")
                    End If
                    lstrValue = lstrValue.PadRight((intdecval + pintPresion + 1), "0"c)
                End If
            ElseIf IsNumeric(pobjValue) Then
                lstrValue = pobjValue
            End If

            ' A numeric pstrField3 then applies FormatNumber with that many decimals, which can
            ' also add the regional digit grouping. For example, 1234.5 with "2" gives 1234.50
            ' plus grouping.
            If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) AndAlso (lstrValue.Length > 0) And (pstrField3 <> "") Then
                If IsNumeric(pstrField3) Then
                    lstrValue = FormatNumber(lstrValue, Integer.Parse(pstrField3))
                End If
            End If

        End If

        ' The date kinds are stored as seconds after the 1980 base date. DBNull, zero and negative
        ' values give an empty string, and a conversion error inside the Try also leaves it empty.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME _
        Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            If (pobjValue Is DBNull.Value) OrElse (pobjValue <= 0) Then
                lstrValue = ""
            Else
                Try
                    Dim ldt As New DateTime(1980, 1, 1)
                    ' Example: 86400 seconds lands exactly one day after the base date, at
                    ' midnight.
                    ldt = ldt.AddSeconds(CDbl(pobjValue))
                    ' DATE and PURE_DATE produce the same short-date text, and DATE_TIME and
                    ' PURE_DATE_TIME both produce the culture's full date-time string.
                    If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Then
                        lstrValue = ldt.ToShortDateString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Then
                        lstrValue = ldt.ToString
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' ToLocalTime treats this unspecified-kind value as UTC, so only the TIME
                        ' kind is shifted by the machine's UTC offset. The text after the first
                        ' space is then kept, which is the time part when the short date itself
                        ' has no space.
                        lstrValue = (ldt.ToLocalTime())
                        lstrValue = lstrValue.Substring(lstrValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        lstrValue = (ldt.ToShortDateString)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        lstrValue = (ldt.ToString)
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

        ' Uses the same seconds-from-1980 encoding, but only DBNull is treated as empty. Zero
        ' formats as the base date itself. The output is a two-digit day, the culture's
        ' abbreviated month name and a four-digit year.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is DBNull.Value Then
                lstrValue = ""
            Else

                Try
                    Dim ldt As New DateTime(1980, 1, 1)
                    ldt = ldt.AddSeconds(CDbl(pobjValue))
                    lstrValue = ldt.Date.ToString("dd MMM yyyy")
                Catch ex As Exception
                End Try
            End If
        End If

        ' pstrField3 lists labels separated by '|' and the value selects one. Numeric values index
        ' the list directly, "N" maps to 0 and "Y" to 1, and any other text returns empty.
        ' Example: "No|Yes" with "Y" gives "Yes". An index outside the list throws inside the Try
        ' and leaves the empty string, and an empty pstrField3 also gives empty.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If (pstrField3 <> "") Then
                    Dim strvalues As String()
                    strvalues = pstrField3.Split(New [Char]() {"|"c})
                    Dim intbooleanVal As Integer
                    If IsNumeric(pobjValue) Then
                        intbooleanVal = pobjValue
                    ElseIf CStr(pobjValue).ToUpper = "N" Then
                        intbooleanVal = 0
                    ElseIf CStr(pobjValue).ToUpper = "Y" Then
                        intbooleanVal = 1
                    Else
                        Return ""
                    End If
                    lstrValue = strvalues(intbooleanVal)
                End If
            Catch ex As Exception

            End Try
        End If
        Return lstrValue
    End Function

    ''' <summary>
    ''' Turns a boxed value into plain text. Single, Double, String, the integer types and Date use
    ''' their default string conversion, and Boolean becomes "1" or "0". Any other type falls
    ''' through to the final empty string, and any exception is traced and also ends as an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        'This function is a wrapper function which is needed by the Database routines

        Try
            ' A DBNull value has the runtime type DBNull, so none of the inner type tests match
            ' and it returns empty through the inner Else.
            If pobjValue Is DBNull.Value Then
                If pobjValue.GetType Is GetType(String) Or pobjValue.GetType Is GetType(Date) Then
                    Return ""
                ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
                    Or pobjValue.GetType Is GetType(Long) Then
                    Return "0"
                Else : Return ""
                End If
            Else
                If pobjValue.GetType Is GetType(Single) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType Is GetType(Double) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType Is GetType(String) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType Is GetType(Short) Or pobjValue.GetType Is GetType(Integer) _
                    Or pobjValue.GetType Is GetType(Long) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType Is GetType(Date) Then
                    Return CType(pobjValue, String)
                ElseIf pobjValue.GetType Is GetType(Boolean) Then
                    ' The boxed Boolean is converted to its text and parsed back, and the result
                    ' is written as the 1/0 flag form.
                    If Boolean.Parse(pobjValue) Then
                        Return "1"
                    Else
                        Return "0"
                    End If
                End If
            End If
        Catch ex As Exception

            Trace.WriteLine("Error in GetStringValue : " & ex.Message)

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Reverses the numeric date storage by adding pdblDate seconds to the 1980 base and returning
    ''' the culture's full date-time text. Zero and negative values give empty, and so does any
    ''' value whose addition fails.
    ''' </summary>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        Try
            If pdblDate <= 0 Then Return ""
            Return DateAdd(DateInterval.Second, pdblDate, New DateTime(1980, 1, 1)).ToString
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Maps the buy or sell label, compared after upper-casing both sides, to its stored id from
    ''' Constants.General. Any other text gives an empty string.
    ''' </summary>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        Dim strBuySell As String = pstrBuySell.ToUpper
        Select Case strBuySell
            Case Constants.General.BUY.ToUpper
                Return Constants.General.BUY_VALUE
            Case Constants.General.SELL.ToUpper
                Return Constants.General.SELL_VALUE
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reverse of GetBuySellId. Non-numeric ids return empty before the comparison, and an
    ''' unmatched number also gives empty.
    ''' </summary>
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        If Not IsNumeric(pstrBuySellId) Then Return ""
        Select Case pstrBuySellId
            Case Constants.General.BUY_VALUE
                Return Constants.General.BUY
            Case Constants.General.SELL_VALUE
                Return Constants.General.SELL
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' A new value applies to the next connection string built here; a connection that is already
    ''' open keeps the login it opened with.
    ''' </summary>
    Public Shared Property DataBaseUserName() As String
        Get
            Return mstrDatabaseUserName
        End Get
        Set(ByVal Value As String)
            mstrDatabaseUserName = Value
        End Set
    End Property

    Public Shared Property DataBasePassword() As String
        Get
            Return mstrDatabasePassword
        End Get
        Set(ByVal Value As String)
            mstrDatabasePassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Creates a new connection when the one passed is Nothing or not Open, and points it at the
    ''' named database on the local (.) instance with SQL Server authentication. An already open
    ''' connection is left as is and True is returned. On failure the connection is closed, set to
    ''' Nothing, traced, and the exception is rethrown, so the caller gets back either an open
    ''' connection or an exception.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SqlConnection, ByVal pstrDataSource As String, Optional ByVal pstrAppPath As String = "") As Boolean
        Try
            ' Any state other than Open, such as Broken or Connecting, causes a fresh
            ' SqlConnection to be assigned to the caller's reference.
            If pobjConnection Is Nothing OrElse (Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Open) Then
                pobjConnection = New SqlConnection
                Dim strlocalinstance As String = "SQLEXPRESS"
                If (mstrLDBInstanceName.Length > 0) Then
                    strlocalinstance = mstrLDBInstanceName
                End If

                ' The database name is inserted directly after "Database= ", and the credentials
                ' come from the shared fields.
                pobjConnection.ConnectionString = "Server=.\" & strlocalinstance & ";Database= " & pstrDataSource & "; User Id =" & mstrDatabaseUserName & ";password =" & mstrDatabasePassword & "; Trusted_Connection=False;"
                pobjConnection.Open()

            End If
            Return True
        Catch ex As Exception

            If Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Trace.WriteLine("Error in LocalDBUtilitySQL OpenDataBase " & ex.Message)
            Trace.WriteLine("Error in LocalDBUtilitySQL OpenDataBase STACK TRAC:- " & ex.StackTrace)
            ' A bare Throw rethrows with the original stack trace after the caller's reference has
            ' been cleared.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A per-user database is named by appending the user id to the base name, so base Db with id
    ''' 42 opens Db42. This matches the name checkNCreateDataBase creates for a positive id.
    ''' Exceptions from OpenDatabase become False here.
    ''' </summary>
    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrDatabaseName As String _
                                                    , Optional ByVal pstrAppPath As String = "", Optional ByVal pstrLDBInstanceNm As String = "") As Boolean
        Try
            ' The instance comes from mstrLDBInstanceName, because the third argument lands in
            ' OpenDatabase's pstrAppPath parameter.
            Return OpenDatabase(pobjConnection, pstrDatabaseName & plngUserIdForConnection, pstrLDBInstanceNm)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the per-user database only when no connection is passed, then runs pstrCreateQuery
    ''' only if the table is not found. It returns True both when the table was created and when it
    ''' already existed, and False on any failure. A connection that is passed in is used whatever
    ''' database it points to.
    ''' </summary>
    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long _
                                                  , ByVal pstrCreateQuery As String, ByVal pstrDatabase As String, ByVal pstrTable As String) As Boolean
        Dim objCmd As SqlCommand = Nothing
        Try
            If pobjConnection Is Nothing Then
                ' pobjConnection is ByRef, so a connection opened here is handed back to the
                ' caller.
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then Return False
            End If
            ' DoesTableExist also returns False when its own query fails, in which case the CREATE
            ' is attempted, and any error from it shows up as False.
            If Not pobjConnection Is Nothing AndAlso Not DoesTableExist(pstrTable, pobjConnection) Then
                Dim pstrFullCreateQuery As String = pstrCreateQuery
                objCmd = pobjConnection.CreateCommand
                objCmd.CommandText = pstrFullCreateQuery
                objCmd.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not objCmd Is Nothing Then
                objCmd = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Joins column definitions from pstrNames(1) up to pstrNames(pintNumberOfColumns) into a
    ''' CREATE TABLE statement; index 0 is never read, and empty or Nothing entries are left out. A
    ''' comma is added only once a definition has already been written, which is detected by
    ''' comparing the builder length with the position after "( ". Example: names {"", "Id INT", "",
    ''' "Nm VARCHAR(10)"} with 3 columns and table T give " CREATE TABLE T ( Id INT, Nm VARCHAR(10)
    ''' ) ".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pintNumberOfColumns As Integer) As String
        Dim lstrQuery As New StringBuilder
        Dim lintLoopIndex As Integer
        Try
            lstrQuery.Append(" CREATE TABLE " & pstrTableName & " ( ")
            Dim lintColumnsStart As Integer = lstrQuery.Length
            For lintLoopIndex = 1 To pintNumberOfColumns
                If (pstrNames(lintLoopIndex) <> "") Then
                    If lstrQuery.Length > lintColumnsStart Then lstrQuery.Append(", ")
                    lstrQuery.Append(pstrNames(lintLoopIndex))
                End If
            Next lintLoopIndex
            lstrQuery.Append(" ) ")
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Builds an INSERT statement from parallel name and value arrays, where the values must
    ''' already be SQL literal text such as the GetSQL*Value results. With pblnStartFromOne the
    ''' indexes run from 1 to pintNumberOfColumns; otherwise they run from 0 to
    ''' pintNumberOfColumns-1, so the count means the same in both modes. Example, zero-based: names
    ''' {A,B}, values {1,'X'} and 2 columns give "INSERT INTO t ( A, B ) VALUES ( 1, 'X' ) ". An
    ''' index outside either array returns an empty string.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String _
                                          , ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim lstrQuery As New StringBuilder
        Dim lintLoopIndex As Integer
        Dim lintStart As Integer
        Try
            If pblnStartFromOne Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns -= 1
            End If
            lstrQuery.Append("INSERT INTO " & pstrTableName & " ( ")
            For lintLoopIndex = lintStart To pintNumberOfColumns
                lstrQuery.Append(pstrNames(lintLoopIndex))
                ' The separator is skipped after the last index, so no trailing comma is left
                ' before the closing parenthesis.
                If lintLoopIndex <> pintNumberOfColumns Then lstrQuery.Append(", ")
            Next lintLoopIndex
            lstrQuery.Append(" ) VALUES ( ")

            For lintLoopIndex = lintStart To pintNumberOfColumns
                lstrQuery.Append(pstrValues(lintLoopIndex))
                If lintLoopIndex <> pintNumberOfColumns Then lstrQuery.Append(", ")
            Next lintLoopIndex
            lstrQuery.Append(" ) ")
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' SETs every column in range except the key column and uses that column alone in the WHERE
    ''' clause. The key index uses the same numbering as the columns. Example, zero-based: names
    ''' {Id,Qty,Px}, values {7,3,10}, key 0 and 3 columns give "UPDATE t SET Qty=3, Px=10 WHERE
    ''' Id=7".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String _
                                          , ByVal pintUpdateKeyIndex As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim lstrQuery As New StringBuilder
        Dim lintLoopIndex As Integer
        Dim lintStart As Integer
        Try
            If pblnStartFromOne Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns -= 1
            End If
            lstrQuery.Append("UPDATE " & pstrTableName & " SET ")
            Dim lintSetStart As Integer = lstrQuery.Length
            For lintLoopIndex = lintStart To pintNumberOfColumns
                If pintUpdateKeyIndex <> lintLoopIndex Then
                    If lstrQuery.Length > lintSetStart Then lstrQuery.Append(", ")
                    lstrQuery.Append(pstrNames(lintLoopIndex) & "=" & pstrValues(lintLoopIndex))
                End If
            Next lintLoopIndex
            lstrQuery.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Composite-key form: each index in pintUpdateKeyIndex is left out of SET and added to WHERE,
    ''' joined with AND in array order. Example with keys {0,1} over names {A,B,C}: "UPDATE t SET
    ''' C=.. WHERE A=.. AND B=..".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String, ByVal pstrNames() As String, ByVal pstrValues() As String _
                                          , ByVal pintUpdateKeyIndex() As Integer, ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String

        Dim lstrQuery As New StringBuilder
        Dim lintLoopIndex As Integer
        Dim lintStart As Integer
        Dim objHashTable As New Hashtable
        Try
            If pblnStartFromOne Then
                lintStart = 1
            Else
                lintStart = 0
                pintNumberOfColumns -= 1
            End If
            For lintLoopIndex = 0 To (pintUpdateKeyIndex.Length - 1)
                ' The Hashtable gives a fast test of whether an index is a key. A repeated key
                ' index makes Add throw, and the method then returns an empty string.
                objHashTable.Add(Integer.Parse(pintUpdateKeyIndex(lintLoopIndex)), pintUpdateKeyIndex(lintLoopIndex))
            Next
            lstrQuery.Append("UPDATE " & pstrTableName & " SET ")
            Dim lintSetStart As Integer = lstrQuery.Length
            For lintLoopIndex = lintStart To pintNumberOfColumns
                If Not objHashTable.Contains(lintLoopIndex) Then
                    If lstrQuery.Length > lintSetStart Then lstrQuery.Append(", ")
                    lstrQuery.Append(pstrNames(lintLoopIndex) & "=" & pstrValues(lintLoopIndex))
                End If
            Next lintLoopIndex
            lstrQuery.Append(" WHERE ")
            For lintLoopIndex = 0 To (pintUpdateKeyIndex.Length - 1)
                If (lintLoopIndex > 0) Then lstrQuery.Append(" AND ")
                lstrQuery.Append(pstrNames(Integer.Parse(pintUpdateKeyIndex(lintLoopIndex))) & "=" & pstrValues(Integer.Parse(pintUpdateKeyIndex(lintLoopIndex))))
            Next lintLoopIndex
            Return lstrQuery.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Ensures the database exists on the local instance with both of its files. For a positive
    ''' user id the name is base plus id and the file stem is pstrAppPath\id\name; otherwise the
    ''' base name sits directly under pstrAppPath. If the name is registered but the file pair is
    ''' incomplete, the database is dropped and recreated, and if it is not registered it is
    ''' created. pblnIs_DataBaseCreated is set True whenever CreateDataBase runs, even if it fails,
    ''' and errors are traced and return False.
    ''' </summary>
    Public Shared Function checkNCreateDataBase(ByVal pstrDataBaseName As String, ByVal pnlgUsID As Long, ByVal pstrAppPath As String, Optional ByRef pblnIs_DataBaseCreated As Boolean = False, Optional ByVal pblnIncreasedDataBaseSize As Boolean = False) As Boolean

        Dim objQryCmd As SqlCommand = Nothing
        Dim objsqlcon As SqlConnection = Nothing
        checkNCreateDataBase = False
        Dim intCount As Object
        Dim sbDBPath As StringBuilder = New StringBuilder
        Dim strDatabasename As String

        Dim strlocalinstance As String = "SQLEXPRESS"
        If (mstrLDBInstanceName.Length > 0) Then
            strlocalinstance = mstrLDBInstanceName 'Added for the Instance name
        End If
        If pnlgUsID > 0 Then
            strDatabasename = pstrDataBaseName & pnlgUsID
            ' Example: app path C:\App, base Db and id 42 give the name Db42 and the file stem
            ' C:\App\42\Db42, to which .mdf and .ldf are appended.
            sbDBPath.Append(pstrAppPath).Append("\").Append(pnlgUsID).Append("\").Append(strDatabasename)
        Else
            strDatabasename = pstrDataBaseName
            sbDBPath.Append(pstrAppPath).Append("\").Append(strDatabasename)
        End If
        Try
            ' Connects to master because the target database may not exist yet, and CREATE and
            ' DROP DATABASE run from there.
            objsqlcon = New SqlConnection("Server=.\" & strlocalinstance & ";Database= master ;User Id =" & mstrDatabaseUserName & ";password =" & mstrDatabasePassword & ";")

            objQryCmd = objsqlcon.CreateCommand

            objQryCmd.CommandText = "select Count(*) from sysdatabases where name = '" & Replace(strDatabasename, "'", "''") & "'"
            objQryCmd.CommandType = CommandType.Text
            objsqlcon.Open()
            intCount = objQryCmd.ExecuteScalar
            If (Not intCount Is Nothing) Then
                If (intCount > 0) Then ' if DataBase Exists
                    ' DoseMDFandLDFFilesExits deletes a lone .mdf or .ldf before returning False,
                    ' so the recreate starts without old files.
                    If (Not DoseMDFandLDFFilesExits(sbDBPath.ToString)) Then
                        Try
                            ' A failed drop is only traced, and CreateDataBase is attempted in any
                            ' case.
                            objQryCmd.CommandText = " if exists" & "( select name from sysdatabases " & "where name = '" & Replace(strDatabasename, "'", "''") & "') " & "begin " & "DROP DATABASE [" & Replace(strDatabasename, "]", "]]") & "] end "
                            objQryCmd.ExecuteNonQuery()
                        Catch ex As Exception
                            Trace.WriteLine("")
                        End Try
                        checkNCreateDataBase = CreateDataBase(objsqlcon, objQryCmd, strDatabasename, sbDBPath.ToString, pblnIncreasedDataBaseSize)
                        pblnIs_DataBaseCreated = True
                    Else
                        checkNCreateDataBase = True
                    End If
                Else
                    checkNCreateDataBase = CreateDataBase(objsqlcon, objQryCmd, strDatabasename, sbDBPath.ToString, pblnIncreasedDataBaseSize)
                    pblnIs_DataBaseCreated = True
                End If
            Else
                checkNCreateDataBase = False ' Db not created
            End If
        Catch ex As Exception
            checkNCreateDataBase = False
            Trace.WriteLine(" Error in CheckNCreateDataBase Database Name :  " & strDatabasename & ", Exception :" & ex.Message)
            Trace.WriteLine(" Error in CheckNCreateDataBase Database Name :  " & strDatabasename & ", Exception :" & ex.StackTrace)
        Finally
            'Dispose Command & Connection Objects
            If Not objQryCmd Is Nothing Then objQryCmd.Dispose()
            intCount = Nothing
            If Not objsqlcon Is Nothing Then objsqlcon.Dispose()
            sbDBPath = Nothing

        End Try
    End Function

    ''' <summary>
    ''' Deletes any leftover files at the stem, then issues CREATE DATABASE with data file stem.mdf
    ''' (logical name name_dat) and log file stem.ldf (name_log). The default data sizing is 10
    ''' start, 100 max and 5 growth, and the increased sizing is 50, 500 and 10; SQL Server reads
    ''' these unit-less numbers as megabytes. The log uses 10/100/5 MB by default and 25/500/10 MB
    ''' when increased. pobjSqlCmd must belong to an open connection, such as the master connection
    ''' from checkNCreateDataBase, and failures are traced and return False.
    ''' </summary>
    Public Shared Function CreateDataBase(ByRef pobjsqlconn As SqlConnection, ByRef pobjSqlCmd As SqlCommand, ByVal pstrDBName As String, ByVal pstrDbFilePath As String, Optional ByVal pblnIncreasedDatabaseSize As Boolean = False) As Boolean
        Try
            Dim sbCreateDB As StringBuilder = New StringBuilder
            Dim blnSuccess As Boolean = False
            Try
                'Delete MDF & LDF files before executing create DB command
                CheckNDeleteMDFandLDFFiles(pstrDbFilePath)

                ' The database name is bracketed with ']' doubled, while logical and file names
                ' are quoted literals with single quotes doubled.
                sbCreateDB.Append("CREATE DATABASE [").Append(Replace(pstrDBName, "]", "]]")).Append("]")
                sbCreateDB.Append(" ON ( NAME =").Append("'").Append(Replace(pstrDBName, "'", "''")).Append("_dat").Append("'").Append(",")
                sbCreateDB.Append(" FILENAME =").Append("'").Append(Replace(pstrDbFilePath, "'", "''")).Append(".mdf").Append("'").Append(",")
                If pblnIncreasedDatabaseSize = True Then
                    sbCreateDB.Append(" SIZE = 50,MAXSIZE = 500,FILEGROWTH = 10 )")
                Else
                    sbCreateDB.Append(" SIZE = 10,MAXSIZE = 100,FILEGROWTH = 5 )")
                End If
                sbCreateDB.Append(" LOG ON" _
                            ).Append("( NAME = ").Append("'").Append(Replace(pstrDBName, "'", "''")).Append("_log").Append("'").Append(",")
                If pblnIncreasedDatabaseSize = True Then
                    sbCreateDB.Append(" FILENAME = ").Append("'").Append(Replace(pstrDbFilePath, "'", "''")).Append(".ldf").Append("'").Append(",").Append("SIZE = 25MB,MAXSIZE = 500MB,FILEGROWTH = 10MB );")
                Else
                    sbCreateDB.Append(" FILENAME = ").Append("'").Append(Replace(pstrDbFilePath, "'", "''")).Append(".ldf").Append("'").Append(",").Append("SIZE = 10MB,MAXSIZE = 100MB,FILEGROWTH = 5MB );")
                End If
                pobjSqlCmd.CommandText = sbCreateDB.ToString
                pobjSqlCmd.ExecuteNonQuery()
                blnSuccess = True
                Return blnSuccess
            Catch ex As Exception
                blnSuccess = False
                Trace.WriteLine("Error in Create DataBase " & ex.Message)
                Trace.WriteLine("Error in Create DataBase " & ex.StackTrace)
            Finally
                sbCreateDB = Nothing
            End Try
            Return blnSuccess

        Catch ex As Exception
            Trace.WriteLine("Error while creating Local Database " & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Removes stem.mdf and stem.ldf if they exist so CREATE DATABASE can place new files at those
    ''' paths. Errors such as a locked file are traced and ignored, and the create still goes ahead.
    ''' </summary>
    Private Shared Sub CheckNDeleteMDFandLDFFiles(ByVal pstrDbFilePath As String)
        Try

            Dim objInfo As IO.FileInfo
            Dim objInfoLDF As IO.FileInfo
            objInfo = New IO.FileInfo(pstrDbFilePath & ".mdf")
            objInfoLDF = New IO.FileInfo(pstrDbFilePath & ".ldf")
            If objInfo.Exists Then objInfo.Delete()
            If objInfoLDF.Exists Then objInfoLDF.Delete()

        Catch ex As Exception
            Trace.WriteLine("Error in CheckNDeleteMDFandLDFFiles " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when both files exist. When only one of the pair exists, that file is deleted
    ''' and False is returned, so the caller rebuilds from scratch. When neither exists, the branch
    ''' on blnMDFExists = False is entered but its inner test fails, and the function ends with the
    ''' Boolean default of False. An error returns True, which leaves the registered database
    ''' untouched.
    ''' </summary>
    Private Shared Function DoseMDFandLDFFilesExits(ByVal pstrDbFilePath As String) As Boolean
        'Check .mdf and .ldf file both exists or not
        Try
            Dim blnMDFExists As Boolean
            Dim blnLDFExists As Boolean
            Dim objInfo As IO.FileInfo
            Dim objInfoLDF As IO.FileInfo

            blnMDFExists = True
            blnLDFExists = True


            objInfo = New IO.FileInfo(pstrDbFilePath + ".mdf")
            objInfoLDF = New IO.FileInfo(pstrDbFilePath + ".ldf")
            If objInfo.Exists = False Then blnMDFExists = False
            If objInfoLDF.Exists = False Then blnLDFExists = False


            'Case 1 if One of the files exists & one file exists then delete that one file which exists & return false
            'Mean file Corrupted


            If blnMDFExists = True And blnLDFExists = False Then
                objInfo.Delete()
                Return False


            ElseIf blnMDFExists = False Then
                If blnLDFExists = True Then
                    objInfoLDF.Delete()
                    Return False
                End If


            ElseIf blnMDFExists = False And blnLDFExists = False Then

                Return False


            Else
                Return True
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoseMDFandLDFFilesExits " & ex.Message)
            Return (True)

        End Try


    End Function

    ''' <summary>
    ''' Counts user tables (type 'U') in sysobjects with exactly this name, passed as a parameter,
    ''' and returns True for a positive count. Any error, including running on a closed connection,
    ''' is traced and returns False, which CreateUserSpecificTable reads as the table being missing.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SqlConnection) As Boolean
        'This function is used to check if a table exists or not
        Dim lCmd As SqlCommand = Nothing
        Dim lobjCount As Object
        Try
            lCmd = pobjConnection.CreateCommand
            lCmd.CommandText = "SELECT Count(*) FROM SYSOBJECTS WHERE type ='U' AND name=@name"
            lCmd.Parameters.AddWithValue("@name", pstrTableName)
            lobjCount = lCmd.ExecuteScalar()
            If lobjCount Is Nothing Then Return False
            If (lobjCount > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Trace.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.DataSource & "/" & pobjConnection.Database)
            Trace.WriteLine(ex.Message)
            Trace.WriteLine(ex.StackTrace)
            Return (False)
        Finally
            If lCmd IsNot Nothing Then lCmd.Dispose()
            lCmd = Nothing
            lobjCount = Nothing
            lCmd = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same test as DoesTableExist for views (type 'V'), with errors traced and returned as False.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SqlConnection) As Boolean
        'This function is used to check if a view exists or not

        Dim lCmd As SqlCommand = Nothing
        Dim lobjCount As Object
        Try

            lCmd = pobjConnection.CreateCommand
            lCmd.CommandText = "SELECT Count(*) FROM SYSOBJECTS WHERE type ='V' AND name= @name"
            lCmd.Parameters.AddWithValue("@name", pstrViewName)
            lobjCount = lCmd.ExecuteScalar()

            If lobjCount Is Nothing Then Return False
            If (lobjCount > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoesViewExist : view : " & pstrViewName)
            Trace.WriteLine("Error in DoesViewExist : Connection : " & pobjConnection.DataSource & "/" & pobjConnection.Database)
            Trace.WriteLine(ex.Message)
            Return (False)
        Finally
            If lCmd IsNot Nothing Then lCmd.Dispose()
            lCmd = Nothing
            lobjCount = Nothing
            lCmd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses LIKE for both type and name, so '%' or '_' in the name act as wildcards. ExecuteScalar
    ''' returns the first matching object's ID, and a positive ID counts as found; no match gives
    ''' Nothing and therefore False.
    ''' </summary>
    Public Shared Function DoesProcedureExist(ByVal pstrProcedureName As String, ByRef pobjConnection As SqlConnection) As Boolean
        'This function is used to check if a procedure exists or not

        Dim lCmd As SqlCommand = Nothing
        Dim lobjCount As Object
        Try

            lCmd = pobjConnection.CreateCommand
            lCmd.CommandText = "SELECT ID  FROM SYSOBJECTS  WHERE TYPE like 'P' AND NAME LIKE @name "
            lCmd.Parameters.AddWithValue("@name", pstrProcedureName)
            lobjCount = lCmd.ExecuteScalar()
            If lobjCount Is Nothing Then Return False
            If (lobjCount > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoesProcedureExist : procedure : " & pstrProcedureName)
            Trace.WriteLine("Error in DoesProcedureExist : Connection : " & pobjConnection.DataSource & "/" & pobjConnection.Database)
            Trace.WriteLine(ex.Message)
            Return (False)
        Finally
            If lCmd IsNot Nothing Then lCmd.Dispose()
            lCmd = Nothing
            lobjCount = Nothing
            lCmd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Type 'FN' matches scalar functions only, because table-valued functions are stored under
    ''' other type codes.
    ''' </summary>
    Public Shared Function DoesFunctionExist(ByVal pstrFunctionName As String, ByRef pobjConnection As SqlConnection) As Boolean
        'This function is used to check if a function exists or not

        Dim lCmd As SqlCommand = Nothing
        Dim lobjCount As Object
        Try

            lCmd = pobjConnection.CreateCommand
            lCmd.CommandText = "SELECT ID  FROM SYSOBJECTS  WHERE TYPE like 'FN' AND NAME LIKE @name "
            lCmd.Parameters.AddWithValue("@name", pstrFunctionName)
            lobjCount = lCmd.ExecuteScalar()
            If lobjCount Is Nothing Then Return False
            If (lobjCount > 0) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoesFunctionExist : Function : " & pstrFunctionName)
            Trace.WriteLine("Error in DoesFunctionExist : Connection : " & pobjConnection.DataSource & "/" & pobjConnection.Database)
            Trace.WriteLine(ex.Message)
            Return (False)
        Finally
            If lCmd IsNot Nothing Then lCmd.Dispose()
            lCmd = Nothing
            lobjCount = Nothing
            lCmd = Nothing
        End Try
    End Function
    'Insert Query
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        'This function inserts a data row into the specified table
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    ''' <summary>
    ''' Runs any non-query text while holding a lock on the connection object, so threads sharing
    ''' that object do not overlap, and opens the connection first if it is closed. A supplied
    ''' command is reused and is disposed in Finally like a new one. The shorter overload passes
    ''' Nothing, so a fresh command is created for each call.
    ''' </summary>
    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SqlCommand, Optional ByVal isTrade As Boolean = False) As Boolean

        'This function inserts a data row into the specified table
        Dim lCmd As SqlCommand = Nothing
        ExecuteInsertQuery = False
        SyncLock pobjConnection
            Try

                If pobjCommand Is Nothing Then
                    lCmd = pobjConnection.CreateCommand
                Else
                    lCmd = pobjCommand
                End If
                lCmd.CommandText = pstrInsertQuery
                If pobjConnection.State = ConnectionState.Closed Then
                    pobjConnection.Open()
                End If
                ' When the error message contains NETWORK in any case, the statement is retried
                ' once after 10 ms and the result of that retry becomes the return value; other
                ' errors return False.
                lCmd.ExecuteNonQuery()
                Return (True)
            Catch ex As Exception
                ExecuteInsertQuery = False
                'Network Error Occured retrying insert
                If (UCase(ex.Message).IndexOf("NETWORK") > -1) Then
                    Trace.WriteLine("Network error for- " & pstrInsertQuery)
                    Threading.Thread.Sleep(10)
                    ExecuteInsertQuery = reinsertOnNWError(pobjConnection, pstrInsertQuery)
                    Trace.WriteLine("Query executed for Network error ")
                End If
                ' This trace line is written even when the network retry succeeded.
                Trace.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery & ex.Message)

            Finally
                If Not lCmd Is Nothing Then lCmd.Dispose()
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Makes the second attempt with a new command on the same connection, opening it first if it
    ''' is closed. Any error here returns False without a trace.
    ''' </summary>
    Private Shared Function reinsertOnNWError(ByRef pobjConnection As SqlConnection, ByVal pstrInsertQuery As String) As Boolean
        Dim lCmd As SqlCommand
        Try
            lCmd = pobjConnection.CreateCommand
            lCmd.CommandText = pstrInsertQuery
            If pobjConnection.State = ConnectionState.Closed Then
                pobjConnection.Open()
            End If
            lCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Sub CopyMastersTables(ByVal pobjMastersDetails() As String, ByVal pobjTableData As System.Collections.ArrayList)
        Dim lstrDestinationDbPath As String = pobjMastersDetails(0)
        Dim lstrNewDestinationPath As String = pobjMastersDetails(1)

    End Sub

    ''' <summary>
    ''' Removes everything up to the first '(' and the final character, then splits on commas to
    ''' give one column definition per item. The text must end with the closing parenthesis.
    ''' Example: "CREATE TABLE T (A INT, B VARCHAR(10))" gives {"A INT", " B VARCHAR(10)"}.
    ''' </summary>
    Public Shared Function GetTableStructure(ByVal pstrCreateQuery As String) As String()
        pstrCreateQuery = pstrCreateQuery.Remove(0, pstrCreateQuery.IndexOf("(") + 1) ' removing the startn part of query
        pstrCreateQuery = pstrCreateQuery.Remove(pstrCreateQuery.Length - 1, 1) ' removing the end part of query
        Return (pstrCreateQuery.Split(","c))
    End Function

    ''' <summary>
    ''' Rewrites each column's declared type. INT* becomes INT, LONG*, BIGINT* and DECIMAL become
    ''' BIGINT, VARCHAR*, STRING and CHAR become VARCHAR(350), DATETIME is kept, BOOLEAN becomes
    ''' VARCHAR(250), and an unknown type becomes empty. It splits the text the same way as
    ''' GetTableStructure. Example: "CREATE TABLE T (Id LONG, Nm STRING)" becomes "CREATE TABLE T
    ''' (Id BIGINT, Nm VARCHAR(350))" with some extra spaces.
    ''' </summary>
    Public Shared Function ModifiedCreateQuery(ByVal pstrCreateQuery As String) As String
        Dim lobjBuilder As New StringBuilder
        Dim lstrColNameNType() As String
        lobjBuilder.Append(pstrCreateQuery.Substring(0, pstrCreateQuery.IndexOf("(") + 1))
        Dim lintCount1 As Integer
        pstrCreateQuery = pstrCreateQuery.Remove(0, pstrCreateQuery.IndexOf("(") + 1) ' removing the starting part of query
        pstrCreateQuery = pstrCreateQuery.Remove(pstrCreateQuery.Length - 1, 1) ' removing the end part of query
        Dim lstrArtComps() As String = pstrCreateQuery.Split(","c)
        Dim lstrColName As String, lstrDType As String, lstrMDType As String
        Dim lintCount As Integer
        For lintCount = 0 To lstrArtComps.Length - 1
            ' Splitting on single spaces leaves empty entries where spaces repeat, so when the
            ' second part is empty the loop below uses the next non-empty word as the type. Each
            ' definition needs at least two space-separated parts.
            lstrColNameNType = lstrArtComps(lintCount).Trim.Split(" "c)
            lstrColName = lstrColNameNType(0)
            lstrDType = lstrColNameNType(1)
            If lstrDType.Trim.Length = 0 Then
                For lintCount1 = 2 To lstrColNameNType.Length - 1
                    lstrDType = lstrColNameNType(lintCount1).Trim
                    If lstrDType.Trim.Length > 0 Then Exit For
                Next
            End If
            lstrMDType = ""
            If (lstrDType.Trim.ToUpper.StartsWith("INT")) Then
                lstrMDType = " INT "
            ElseIf (lstrDType.Trim.ToUpper.StartsWith("LONG") OrElse lstrDType.Trim.ToUpper.StartsWith("BIGINT") OrElse lstrDType.Trim.ToUpper = "DECIMAL") Then
                lstrMDType = " BIGINT "
            ElseIf (lstrDType.Trim.ToUpper.StartsWith("VARCHAR") OrElse lstrDType.Trim.ToUpper = "STRING" OrElse lstrDType.Trim.ToUpper = "CHAR") Then
                lstrMDType = " VARCHAR(350) "
            ElseIf lstrDType.Trim.ToUpper = "DATETIME" Then
                lstrMDType = " DATETIME "
            ElseIf lstrDType.Trim.ToUpper = "BOOLEAN" Then
                lstrMDType = " VARCHAR(250) "
            ElseIf lstrDType.Trim.ToUpper.StartsWith("KEY") Then
                For lintCnt As Integer = 1 To lstrColNameNType.Length - 1
                    lstrMDType &= lstrColNameNType(lintCnt)
                Next
            End If
            lobjBuilder.Append(lstrColName)
            lobjBuilder.Append(" ")
            lobjBuilder.Append(lstrMDType)
            lobjBuilder.Append(" , ")
        Next
        ' Removes the comma and the space after it from the final " , " before the closing
        ' parenthesis.
        lobjBuilder.Remove(lobjBuilder.Length - 2, 2)
        lobjBuilder.Append(")")
        Return lobjBuilder.ToString
    End Function

    ''' <summary>
    ''' Runs the text while holding the connection lock, on the supplied command or a new one.
    ''' Unlike ExecuteInsertQuery, it does not open a closed connection or retry. Errors are traced
    ''' along with the query and return False.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SqlConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SqlCommand) As Boolean
        'This function updates a record in the specified table
        Try
            SyncLock pobjConnection
                Dim lCmd As SqlCommand
                If pobjCommand Is Nothing Then
                    lCmd = pobjConnection.CreateCommand
                Else
                    lCmd = pobjCommand
                End If
                lCmd.CommandText = pstrUpdateQuery
                lCmd.ExecuteNonQuery()
            End SyncLock
            Return (True)
        Catch ex As Exception
            Trace.WriteLine("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Trace.WriteLine("Error in ExecuteUpdateQuery : " & ex.Message)
            Return (False)
        End Try
    End Function


    ''' <summary>
    ''' Makes sure the database is open, reads the first SysInfo row and returns its CLIENTVERSION
    ''' as text. No row, or any error, returns "0".
    ''' </summary>
    Private Shared Function GetsqlVersion(ByRef pobjConnection As SqlConnection, ByVal pstrDataSource As String) As String
        Dim lCmd As SqlCommand
        Dim sysInfoDR As SqlDataReader = Nothing
        lCmd = Nothing
        Try
            SyncLock pobjConnection
                If OpenDatabase(pobjConnection, pstrDataSource) Then
                    lCmd = pobjConnection.CreateCommand
                    lCmd.CommandText = " SELECT * FROM SysInfo "
                    sysInfoDR = lCmd.ExecuteReader
                    If sysInfoDR.Read Then
                        ' A DBNull or non-numeric CLIENTVERSION fails the Long conversion, so the
                        ' Catch returns "0".
                        Dim lngClientVersion As Long = sysInfoDR.Item("CLIENTVERSION")
                        Return CStr(lngClientVersion)
                    End If
                End If
            End SyncLock
            Return ("0")
        Catch ex As Exception
            Return ("0")
        Finally
            If Not sysInfoDR Is Nothing Then
                sysInfoDR.Close()
                sysInfoDR = Nothing
            End If
            If Not lCmd Is Nothing Then
                lCmd = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns the largest value in the column, or 0 for an empty table because MAX yields NULL,
    ''' which arrives as DBNull. It returns -1 after any error, so callers can tell an empty table
    ''' from a failure. Table and column names are placed straight into the text and must be valid
    ''' identifiers.
    ''' </summary>
    Public Shared Function GetMaxId(ByRef pobjConnection As SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim lCmd As SqlCommand = Nothing
        Dim lobjValue As Object
        Try
            SyncLock pobjConnection
                lCmd = pobjConnection.CreateCommand
                lCmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
                lobjValue = lCmd.ExecuteScalar()
                If Not lobjValue Is Nothing AndAlso Not lobjValue Is DBNull.Value Then
                    ' A maximum outside the Integer range makes this conversion throw, which
                    ' returns -1.
                    Return CType(lobjValue, Integer)
                Else
                    Return 0
                End If
            End SyncLock
        Catch ex As Exception
            Trace.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        Finally
            If lCmd Is Nothing = False Then
                lCmd.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Works like GetMaxId but only over rows whose Constants.MarketWatchTokenBean.f_MwId column
    ''' equals plngMarketWatchId. It also gives 0 when there are no such rows and -1 on error.
    ''' </summary>
    Public Shared Function GetMaxRowID(ByRef pobjConnection As SqlConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, ByVal plngMarketWatchId As Integer) As Integer
        Dim lCmd As SqlCommand = Nothing
        Dim lobjValue As Object
        Try
            SyncLock pobjConnection
                lCmd = pobjConnection.CreateCommand
                lCmd.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " & Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
                lobjValue = lCmd.ExecuteScalar()
                If Not lobjValue Is Nothing AndAlso Not lobjValue Is DBNull.Value Then
                    Return CType(lobjValue, Integer)
                Else
                    Return 0
                End If
            End SyncLock
        Catch ex As Exception
            Trace.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        Finally
            If lCmd Is Nothing = False Then
                lCmd.Dispose()
            End If
        End Try
    End Function

End Class
