' Builds SQL literal fragments and statement text for SQLite databases reached through the Finisar
' provider, turns stored values back into display text, and opens per-user database files. The
' value helpers turn raw input into quoted and escaped literals or NULL. The query builders join
' those literals with column names into CREATE, INSERT and UPDATE text, which ExecuteInsertQuery
' and ExecuteUpdateQuery then run. OpenUserSpecificDatabase copies a master .db file into a folder
' named after the user id and hands the relative name to OpenDatabase, which resolves it under the
' application startup folder. Several methods that touch a connection lock on the connection
' object itself, so threads sharing one connection take turns through it.
Imports Finisar.SQLite
Imports System.Text
Imports Constants


''' <summary>
''' Every member is Shared and the only field is a constant, so instances carry no state of their
''' own.
''' </summary>
<Serializable()> _
Public Class LocalDbUtility

    ''' <summary>
    ''' Sortable 24-hour layout used by GetSQLDateValue; with this layout, dates compared as plain
    ''' text also sort in time order.
    ''' </summary>
    Private Const DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' This function accepts the value of the parameter and returns the value based on the
    ''' data type architecture.
    ''' </summary>
    ''' <param name="pobjValue">parameter value of any type</param>
    ''' <returns>modified value based on data type architecture.</returns>
    Public Shared Function GetSQLValue(ByVal pobjValue As Object) As String

        ' Pass DBNull.Value rather than Nothing for a missing value, because the later branches
        ' call GetType on the argument.
        If (pobjValue Is System.DBNull.Value) Then
            Return " Null "
        ElseIf (pobjValue.[GetType]() Is GetType([String])) Then
            ' Inner single quotes are doubled and the literal is padded with spaces, so O'Neil
            ' becomes " 'O''Neil' ".
            Return " '" + Replace(CStr(pobjValue), "'", "''") + "' "
        ElseIf (pobjValue.[GetType]() Is GetType(Short) Or pobjValue.[GetType]() Is GetType(Integer) Or pobjValue.[GetType]() Is GetType(Long)) Then
            ' Short, Integer and Long go out unquoted through VB's implicit conversion to String.
            Return pobjValue
        ElseIf (pobjValue.[GetType]() Is GetType(Date)) Then
            ' The date text comes from VB's implicit Date-to-String conversion, so its layout
            ' follows the current culture, not DATE_FORMAT.
            Return " '" & pobjValue & "' "
        Else
            ' Any other type, such as Double, Decimal or Boolean, is also returned unquoted
            ' through implicit conversion.
            Return pobjValue
        End If
    End Function

    ''' <summary>
    ''' This function formats the string value.
    ''' </summary>
    ''' <param name="pstrValue">parameter as string</param>
    ''' <returns>modified string value</returns>
    Public Shared Function GetSQLStringValue(ByVal pstrValue As String) As String
        ' Nothing is treated the same as an empty string.
        If (pstrValue Is Nothing) Then
            pstrValue = ""
        End If

        ' Whitespace-only input counts as empty and becomes SQL NULL.
        If pstrValue.Trim() = "" Then
            Return " Null "
        Else
            ' The stored text is trimmed and upper-cased before its quotes are doubled, so " ab'c
            ' " becomes " 'AB''C' ".
            Return " '" + pstrValue.Trim().ToUpper.Replace("'", "''") + "' "
        End If
    End Function

    ''' <summary>
    ''' This function formats the numeric value
    ''' </summary>
    ''' <param name="pstrValue">parameter value as string</param>
    ''' <returns>modified value</returns>
    Public Shared Function GetSQLNumericValue(ByVal pstrValue As String) As String
        ' Nothing is treated as empty, so it yields NULL below.
        If (pstrValue Is Nothing) Then
            pstrValue = ""
        End If

        ' Whitespace-only text gives NULL. Unlike the string helper, the non-empty value is passed
        ' on untrimmed.
        If pstrValue.Trim() = "" Then
            Return " Null "
        Else
            ' Text is written unquoted only when IsNumeric accepts it and it holds no comma. Any
            ' other text is sent as a quoted string.
            Return ToNumericLiteral(pstrValue)
        End If
    End Function

    ''' <summary>
    ''' Shared by GetSQLNumericValue and FormatValueAsPerDataType. "12.5" returns 12.5 unquoted,
    ''' while "1,000" and "abc" return '1,000' and 'abc'. Unlike GetSQLValue, the result carries no
    ''' padding spaces.
    ''' </summary>
    Private Shared Function ToNumericLiteral(ByVal pstrValue As String) As String
        ' Text containing a comma is quoted even when IsNumeric accepts it. This keeps a grouped
        ' number from being read as two separate values inside a comma-separated VALUES list.
        If IsNumeric(pstrValue) AndAlso pstrValue.IndexOf(","c) = -1 Then
            Return pstrValue
        End If
        ' Inner quotes are doubled so the fallback literal stays a single SQL string.
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' This function formats the date value
    ''' </summary>
    ''' <param name="pstrValue">parameter value as string</param>
    ''' <returns>modified value</returns>
    Public Shared Function GetSQLDateValue(ByVal pstrValue As String) As String
        ' The inner Try turns a parse failure into a quoted copy of the raw text. The outer Try
        ' lets the method reach the final NULL only if that fallback itself throws.
        Try
            Try
                If (pstrValue Is Nothing) Then
                    pstrValue = ""
                End If
                If pstrValue.Trim() = "" Then
                    Return " Null "
                Else
                    ' DateTime.Parse reads the text by the current culture's rules, and the value
                    ' is then rewritten in DATE_FORMAT, so different input layouts become one
                    ' stored layout.
                    Return " '" & DateTime.Parse(pstrValue).ToString(DATE_FORMAT) & "' "
                End If
            Catch ex As Exception
                ' Unparsable text is still sent, quoted with its quotes doubled, rather than
                ' dropped.
                Return GetSQLValue(pstrValue)
            End Try

        Catch ex As Exception
        End Try
        ' Reached only when the fallback in the inner Catch throws.
        Return " Null "
    End Function

    ''' <summary>
    ''' Day-first counterpart of GetSQLDateValue. It takes text in the exact layout dd-MM-yyyy
    ''' HH:mm:ss and returns it as a quoted yyyy-MM-dd HH:mm:ss literal, without the padding spaces
    ''' GetSQLDateValue adds.
    ''' </summary>
    Public Shared Function GetSQLITEDateValue(ByVal pstrValue As String) As String
        Try
            Try
                If pstrValue Is Nothing Then
                    pstrValue = ""
                End If

                If pstrValue.Trim() = "" Then
                    Return " Null "
                Else
                    ' ParseExact with the invariant culture accepts only this layout. Text without
                    ' the time part, or with slashes instead of hyphens, throws and falls through
                    ' to GetSQLValue.
                    Dim pdtmDate As DateTime = DateTime.ParseExact(pstrValue, "dd-MM-yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                    ' Format$ applies the same pattern as DATE_FORMAT, so both date helpers store
                    ' the same text layout.
                    Return ("'" & Format$(pdtmDate, "yyyy-MM-dd HH:mm:ss") & "'")
                End If
            Catch ex As Exception
                ' Non-matching text is quoted as a plain string with its quotes doubled.
                Return GetSQLValue(pstrValue)
            End Try
        Catch ex As Exception
            ' Returns NULL only if the fallback conversion itself fails.
            Return " Null "
        End Try
    End Function

    ''' <summary>
    ''' This function formats the value as per data type
    ''' </summary>
    ''' <param name="pobjValue">pobjValue as object</param>
    ''' <param name="pintDataType">pintDataType as integer</param>
    ''' <param name="pintPresion">pintPresion as integer</param>
    ''' <param name="pstrField3">pstrField3 as string</param>
    ''' <returns>modified value as string</returns>
    Public Shared Function GetFormattedValue(ByVal pobjValue As Object, _
                                                ByVal pintDataType As Integer, _
                                                Optional ByVal pintPresion As Integer = 2, _
                                                Optional ByVal pstrField3 As String = "") As String
        ' An unrecognised data type code leaves this empty string as the result.
        Dim strReturnValue As String = ""
        ' Text columns return the value unchanged. DBNull becomes an empty string.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_STRING Then
            If pobjValue Is System.DBNull.Value Then
                strReturnValue = ""
            Else
                strReturnValue = CType(pobjValue, String)
            End If
        End If
        ' Integer and double columns share this path. Any missing or non-numeric value is shown as
        ' "0".
        If (pintDataType = ScreensConstants.DataType.DATA_TYPE_INTEGER Or pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) Then
            ' Returns at once, so Nothing never reaches the precision or FormatNumber steps below.
            If pobjValue Is Nothing Then
                Return "0"
            End If

            If pobjValue Is System.DBNull.Value Then
                pobjValue = "0"
            End If
            ' Non-numeric text is shown as "0" rather than raising an error.
            If Not (IsNumeric(pobjValue)) Then
                strReturnValue = "0"
            Else
                strReturnValue = CType(pobjValue, String)
            End If
            ' A double stored with precision p holds the number times 10^p. For example, 12345
            ' with p=2 becomes 123.45, and 1200 becomes "12", then "12.", then "12.00".
            If ((pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE) AndAlso (pintPresion > 0)) Then
                ' Zero skips scaling, so it stays "0" without fractional digits.
                If Not CType(strReturnValue, Double) = 0 Then
                    Dim lngDivisor As Double = Math.Pow(10, pintPresion)
                    strReturnValue = Double.Parse(Convert.ToDouble(strReturnValue) / lngDivisor)
                    ' A dot is added when the division gave a whole number, so the padding below
                    ' has a decimal point to count from.
                    Dim intDosition As Integer = strReturnValue.IndexOf(".")
                    If (intDosition = -1) Then
                        strReturnValue &= "."
                        intDosition = strReturnValue.IndexOf(".")
                    End If
                    ' The text is padded to p digits after the point. PadRight only lengthens
                    ' text, so a result that already has more fractional digits keeps them.
                    strReturnValue = strReturnValue.PadRight(intDosition + pintPresion + 1, "0"c)
                End If
            ElseIf IsNumeric(pobjValue) Then
                strReturnValue = CType(pobjValue, String)
            End If
            ' A numeric pstrField3 sets a fixed count of decimals applied by FormatNumber with the
            ' current culture's number format. For example, "123.4" with "2" gives 123.40.
            If pintDataType = ScreensConstants.DataType.DATA_TYPE_DOUBLE AndAlso (strReturnValue.Length > 0 And pstrField3 <> "") AndAlso IsNumeric(pstrField3) Then
                strReturnValue = FormatNumber(strReturnValue, Integer.Parse(pstrField3))
            End If
        End If

        ' Every date-like type code reads the value as a count of seconds added to the
        ' DateTime(1980, 1, 1) base.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE Or _
           pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME Or _
           pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Or _
           pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Or _
           pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
            ' DBNull and any value of zero or below show as empty, so the base instant itself is
            ' never displayed here.
            If pobjValue Is System.DBNull.Value OrElse pobjValue <= 0 Then
                strReturnValue = ""
            Else
                Try
                    ' A value of 86400, for example, adds one day to the base.
                    Dim dateUCT As New DateTime(1980, 1, 1)
                    dateUCT = dateUCT.AddSeconds(CType(pobjValue, Double))
                    If (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE) Then
                        ' Short date in the current culture's format.
                        strReturnValue = dateUCT.ToShortDateString()
                    ElseIf (pintDataType = ScreensConstants.DataType.DATA_TYPE_DATE_TIME) Then
                        strReturnValue = dateUCT.ToString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_TIME Then
                        ' Only the time type converts to local time first. It then keeps the text
                        ' after the first space, which is the time part of the culture's default
                        ' layout.
                        strReturnValue = CStr(dateUCT.ToLocalTime())
                        ' If the converted text has no space, IndexOf returns -1 and Substring(0)
                        ' keeps the whole string.
                        strReturnValue = strReturnValue.Substring(strReturnValue.IndexOf(" ") + 1)
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE Then
                        ' The PURE_DATE and PURE_DATE_TIME codes produce the same text as DATE and
                        ' DATE_TIME here.
                        strReturnValue = dateUCT.ToShortDateString()
                    ElseIf pintDataType = ScreensConstants.DataType.DATA_TYPE_PURE_DATE_TIME Then
                        strReturnValue = dateUCT.ToString()
                    End If
                Catch ex As Exception
                    'No action
                End Try
            End If
        End If
        ' Unlike the other date codes, there is no check for zero or below, so 0 shows the base
        ' date itself.
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_EXPIRY_DATE Then
            If pobjValue Is System.DBNull.Value Then
                strReturnValue = ""
            Else
                Try
                    Dim dateUCT As New DateTime(1980, 1, 1)
                    dateUCT = dateUCT.AddSeconds(CType(pobjValue, Double))
                    ' Only the date part is kept. VB's Date-to-String conversion leaves out a
                    ' midnight time, so only date text remains.
                    strReturnValue = dateUCT.Date
                Catch ex As Exception
                    'No Action
                End Try
            End If
        End If

        ' pstrField3 is a pipe-separated list of captions chosen by index. With "No|Yes", a value
        ' of 1 or "y" gives "Yes", and 0 or "n" gives "No".
        If pintDataType = ScreensConstants.DataType.DATA_TYPE_BOOLEAN Then
            Try
                If pstrField3 <> "" Then
                    Dim arrStrCode As String() = pstrField3.Split("|"c)
                    Dim intIndex As Integer
                    ' Numeric values are used directly as the index. An index outside the list
                    ' throws, is caught below, and leaves the result empty.
                    If IsNumeric(pobjValue) Then
                        intIndex = CType(pobjValue, Integer)
                    Else
                        If CType(pobjValue, String).ToUpper = "N" Then
                            intIndex = 0
                        ElseIf CType(pobjValue, String).ToUpper = "Y" Then
                            intIndex = 1
                        Else
                            ' Any text other than Y or N, in either case, gives an empty caption.
                            Return ""
                        End If
                    End If
                    ' When pstrField3 is empty, no lookup is made and the empty default is
                    ' returned.
                    strReturnValue = arrStrCode(intIndex)
                End If
            Catch ex As Exception
            End Try
        End If
        ' Each type block assigns or returns on its own, and only the block matching pintDataType
        ' changes the result.
        Return strReturnValue
    End Function

    ''' <summary>
    ''' This function is used to get the value as string.
    ''' </summary>
    ''' <param name="pobjValue">value as object</param>
    ''' <returns>value as string</returns>
    Public Shared Function GetStringValue(ByVal pobjValue As Object) As String
        Try
            ' A DBNull value always yields an empty string.
            If (pobjValue Is System.DBNull.Value) Then
                If (pobjValue.[GetType]() Is GetType([String])) Or (pobjValue.[GetType]() Is GetType(Date)) Then
                    Return ""
                ElseIf (pobjValue.[GetType]() Is GetType(Short) Or pobjValue.[GetType]() Is GetType(Integer) Or pobjValue.[GetType]() Is GetType(Long)) Then
                    Return "0"
                Else
                    Return ""
                End If
            ElseIf (pobjValue.[GetType]() Is GetType([String])) Then
                ' Strings, integral numbers and dates are returned through VB's implicit
                ' conversion. Dates therefore follow the current culture's layout.
                Return pobjValue
            ElseIf (pobjValue.[GetType]() Is GetType(Short) Or pobjValue.[GetType]() Is GetType(Integer) Or pobjValue.[GetType]() Is GetType(Long)) Then
                Return pobjValue
            ElseIf (pobjValue.[GetType]() Is GetType(Date)) Then
                Return pobjValue
            ElseIf (pobjValue.[GetType]() Is GetType(Double) Or pobjValue.[GetType]() Is GetType(Single) Or pobjValue.[GetType]() Is GetType(Decimal)) Then
                ' Floating and decimal values use the invariant culture, so the separator is
                ' always a dot. For example, 1.5 gives "1.5" on any locale.
                Return Convert.ToString(pobjValue, System.Globalization.CultureInfo.InvariantCulture)
            ElseIf (pobjValue.[GetType]() Is GetType(Boolean)) Then
                ' Booleans become "1" or "0" rather than True or False.
                If Boolean.Parse(CStr(pobjValue)) Then
                    Return "1"
                Else
                    Return "0"
                End If
            End If
        Catch ex As Exception
            ' Nothing makes GetType throw. That exception is traced here and the method returns an
            ' empty string.
            Trace.WriteLine("Error in GetStringValue : " & ex.Message)
        End Try
        ' Types not handled above, such as Byte, also fall through to an empty string.
        Return ""
    End Function

    ''' <summary>
    ''' This function fetches the date as string
    ''' </summary>
    ''' <param name="pdblDate">date value as double</param>
    ''' <returns>formatted date as string</returns>
    Public Shared Function GetStringDate(ByVal pdblDate As Double) As String
        ' Turns a seconds count from the DateTime(1980, 1, 1) base into the current culture's full
        ' date and time text. For example, 3600 is shown as one hour after the base.
        Dim dtmResult As DateTime
        Dim strResult As String
        Try
            ' Zero and negative counts mean no date and give an empty string.
            If pdblDate <= 0 Then
                Return ""
            End If
            dtmResult = DateAdd(DateInterval.Second, pdblDate, New DateTime(1980, 1, 1))
            strResult = dtmResult.ToString()
        Catch ex As Exception
            ' A count that pushes past the DateTime range is caught here and shows as empty.
            strResult = ""
        End Try

        Return (strResult)
    End Function

    ''' <summary>
    '''  This function gets the Buy Sell Id
    '''  1 - BUY 
    '''  2 - SELL 
    ''' </summary>
    ''' <param name="pstrBuySell">pstrBuySell as string</param>
    ''' <returns>buysell id as string</returns>
    Public Shared Function GetBuySellId(ByVal pstrBuySell As String) As String
        ' Both sides are upper-cased, so the match ignores case. Nothing as input throws here,
        ' because ToUpper is called on it.
        Dim strBuySell As String = pstrBuySell.ToUpper()
        If (strBuySell = General.BUY.ToUpper) Then
            Return General.BUY_VALUE
        ElseIf (strBuySell = General.SELL.ToUpper) Then
            Return General.SELL_VALUE
        Else
            ' Any other text maps to an empty id.
            Return ""
        End If
    End Function

    ''' <summary>
    ''' This function returns buy sell as string
    ''' </summary>
    ''' <param name="pstrBuySellId">buysellid as string</param>
    ''' <returns>BUY,SELL</returns>
    Public Shared Function GetBuySellString(ByVal pstrBuySellId As String) As String
        ' Non-numeric ids are rejected before the Select Case.
        If IsNumeric(pstrBuySellId) = False Then
            Return ""
        End If
        ' Select Case compares the text with the constants, so only an exact textual match maps
        ' back to a word.
        Select Case pstrBuySellId
            Case General.BUY_VALUE
                Return General.BUY
            Case General.SELL_VALUE
                Return General.SELL
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' This function fetches master database details
    ''' </summary>
    ''' <param name="pobjConnection">connection object</param>
    ''' <returns>arraylist</returns>
    Public Shared Function GetDataBaseDetails(ByVal pobjConnection As SQLiteConnection) As ArrayList
        ' Each sqlite_master row becomes one "name-sql-type" string. The SysInfo entry is left
        ' out, with the name compared case-insensitively.
        Dim arlstDBDetails As New ArrayList()
        Dim cmdSQLite As New SQLiteCommand
        Dim dtrSQLite As SQLiteDataReader = Nothing
        Try
            cmdSQLite.Connection = pobjConnection
            cmdSQLite.CommandType = CommandType.Text
            cmdSQLite.CommandText = "SELECT name,sql,type FROM sqlite_master  where upper(name) <> upper('sysinfo')"
            dtrSQLite = cmdSQLite.ExecuteReader()
            While (dtrSQLite.Read())
                ' The sql column is NULL for some entries, such as indexes SQLite creates itself,
                ' so NULL is written as empty text instead of calling GetString on it.
                arlstDBDetails.Add(dtrSQLite.GetString(0) & "-" & If(dtrSQLite.IsDBNull(1), "", dtrSQLite.GetString(1)) & "-" & dtrSQLite.GetString(2))
            End While
        Catch ex As Exception
            ' On error, the rows gathered so far are still returned.
            Trace.WriteLine("Error while fetching Master Database Details " & ex.Message)
        Finally
            If Not dtrSQLite Is Nothing Then
                ' The reader is closed in Finally so the shared connection can run its next
                ' command.
                dtrSQLite.Close()
                dtrSQLite = Nothing
            End If
            cmdSQLite = Nothing

        End Try
        Return arlstDBDetails
    End Function

    ''' <summary>
    ''' This function fetches all the row from table
    ''' </summary>
    ''' <param name="pstrTableName">table name</param>
    ''' <param name="pobjConnection">connection</param>
    ''' <returns>arraylist</returns>
    Public Shared Function FetchAllRowFromTable(ByVal pstrTableName As String, ByVal pobjConnection As SQLiteConnection) As ArrayList
        ' Turns every row of the table into one comma-joined string, using GetStringValue for each
        ' column.
        Dim arlstCommand As New ArrayList
        Dim cmdSQLite As SQLiteCommand
        Dim dtrSQLiteDataReader As SQLiteDataReader = Nothing
        Dim intFieldCount As Integer
        Dim intCount As Integer
        Dim i As Integer
        Try
            cmdSQLite = New SQLiteCommand
            cmdSQLite.Connection = pobjConnection
            cmdSQLite.CommandType = CommandType.Text
            ' The table name goes into the SQL as a raw identifier.
            cmdSQLite.CommandText = "Select * from " & pstrTableName
            dtrSQLiteDataReader = cmdSQLite.ExecuteReader()
            intFieldCount = dtrSQLiteDataReader.FieldCount
            Dim sb As StringBuilder
            While (dtrSQLiteDataReader.Read())
                sb = New StringBuilder
                ' i counts down from the field count, so intCount = intFieldCount - i steps 0, 1,
                ' 2 and so on. With three fields, it reads columns 0, 1 and 2 and stops at 3.
                i = intFieldCount
                intCount = intFieldCount - i
                Try
                    While intCount <> intFieldCount
                        Try
                            ' A column that fails to read is skipped with no comma, so later
                            ' values shift left in that row's text.
                            sb.Append(GetStringValue(dtrSQLiteDataReader(intCount)))
                            sb.Append(",")
                        Catch ex As Exception
                        End Try
                        i = i - 1
                        intCount = intFieldCount - i
                    End While
                Catch ex As Exception
                End Try
                ' The trailing comma is removed, and a row that produced no text is not added.
                If sb.Length > 0 Then
                    sb.Remove(sb.Length - 1, 1)
                    ' Values are joined as they are, so text containing a comma becomes extra
                    ' fields when CreateInsertQueryForMigration splits the row.
                    arlstCommand.Add(sb.ToString)
                End If
            End While
        Catch ex As Exception
        Finally
            If Not IsNothing(dtrSQLiteDataReader) Then
                dtrSQLiteDataReader.Close()
                dtrSQLiteDataReader = Nothing
            End If
            cmdSQLite = Nothing
        End Try
        Return arlstCommand
    End Function

    ''' <summary>
    ''' This function gets the insert query depends on
    ''' 1. table name
    ''' 2. column structure
    ''' 3. row data
    ''' </summary>
    ''' <param name="pstrTableName">table name </param>
    ''' <param name="pstrColumnStructure">column structure delimited by , name and datatypes are delimited with space</param>
    ''' <param name="pstrRowData">row data actual content delimited with ,</param>
    ''' <returns>insert query</returns>
    Public Shared Function CreateInsertQueryForMigration(ByVal pstrTableName As String, _
                                                          ByVal pstrColumnStructure As String(), _
                                                          ByVal pstrRowData As String) As String
        ' Each pstrColumnStructure entry is "NAME TYPE", and pstrRowData is the matching
        ' comma-joined values from FetchAllRowFromTable. The result is " Insert into T ( A,B )
        ' Values ( 5,'x' );".
        Dim sbFinalInsert As New StringBuilder
        Dim arrRowData As String()
        Dim arrcolumnStructure As String()
        Dim strColumnWithDataType As String
        Dim strColumnName As String
        Dim strColumnDataType As String
        Dim sbValues As New StringBuilder

        ' The row must have at least as many comma-separated fields as there are columns, or the
        ' indexing below throws.
        arrRowData = pstrRowData.Split(","c)

        sbFinalInsert.Append(" Insert into ")
        sbFinalInsert.Append(pstrTableName)
        sbFinalInsert.Append(" ( ")
        Dim intColumn As Integer
        Dim intIndex As Integer
        For intColumn = 0 To pstrColumnStructure.Length - 1
            strColumnWithDataType = pstrColumnStructure(intColumn).Trim()
            ' Splitting on single spaces needs a space in every entry. An entry holding only a
            ' name has no element 1 and throws.
            arrcolumnStructure = strColumnWithDataType.Trim().Split(" "c)
            strColumnName = arrcolumnStructure(0)
            strColumnDataType = arrcolumnStructure(1)

            ' Repeated spaces leave empty tokens. For "QTY   INT", the tokens are "QTY", "", ""
            ' and "INT", and the scan from index 2 finds INT.
            If (strColumnDataType.Trim.Length = 0 AndAlso arrcolumnStructure.Length > 1) Then
                For intIndex = 2 To arrcolumnStructure.Length - 1
                    strColumnDataType = arrcolumnStructure(intIndex)
                    If (strColumnDataType.Trim.Length > 0) Then
                        Exit For
                    End If
                Next
            End If
            sbFinalInsert.Append(strColumnName)
            sbFinalInsert.Append(",")
            ' The value is matched to the column by position, and its quoting comes from
            ' FormatValueAsPerDataType.
            sbValues.Append(FormatValueAsPerDataType(strColumnDataType, arrRowData(intColumn)))
            sbValues.Append(",")
        Next

        ' Removes the trailing comma left after the last column name and the last value.
        sbFinalInsert.Remove(sbFinalInsert.Length - 1, 1)
        sbValues.Remove(sbValues.Length - 1, 1)

        sbFinalInsert.Append(" ) Values ( ")
        sbFinalInsert.Append(sbValues.ToString())
        sbFinalInsert.Append(" );")

        Return sbFinalInsert.ToString
    End Function

    ''' <summary>
    ''' This function formats the column depends upon the data type
    ''' </summary>
    ''' <param name="pstrDataType">column data type as string</param>
    ''' <returns>modified data type as string</returns>
    Private Shared Function FormatColumnAsPerDataType(ByVal pstrDataType As String) As String
        ' Maps a source type name, trimmed and compared without case, to column type text. Names
        ' starting with INT give INT, LONG or BIGINT give BIGINT, and VARCHAR, STRING, CHAR or
        ' BOOLEAN give VARCHAR(250). Anything else gives an empty string.
        Dim strFormattedDataType As String = ""
        If (pstrDataType.Trim().ToUpper().StartsWith("INT")) Then
            strFormattedDataType = " INT "
        ElseIf (pstrDataType.Trim().ToUpper().StartsWith("LONG") OrElse pstrDataType.Trim().ToUpper().StartsWith("BIGINT")) Then
            strFormattedDataType = " BIGINT "
        ElseIf (pstrDataType.Trim().ToUpper().StartsWith("VARCHAR") OrElse pstrDataType.Trim().ToUpper() = "STRING" OrElse pstrDataType.Trim().ToUpper() = "CHAR") Then
            strFormattedDataType = " VARCHAR(250) "
        ElseIf (pstrDataType.Trim.ToUpper = "DATETIME") Then
            strFormattedDataType = " DATATIME "
        ElseIf (pstrDataType.Trim.ToUpper = "BOOLEAN") Then
            strFormattedDataType = " VARCHAR(250) "
        End If
        Return strFormattedDataType
    End Function

    ''' <summary>
    ''' This function modifies the value as per data type of column
    ''' </summary>
    ''' <param name="pstrDataType">column data type as string</param>
    ''' <param name="pstrRowElement">row element value as string</param>
    ''' <returns>modified value as string</returns>
    Public Shared Function FormatValueAsPerDataType(ByVal pstrDataType As String, ByVal pstrRowElement As String) As String
        ' An unmatched type name returns an empty string, which leaves an empty slot in the VALUES
        ' list built by the caller.
        Dim strFormattedRowValue As String = ""
        ' The INT prefix also covers names like INTEGER. pstrRowElement must not be Nothing,
        ' because Trim is called on it.
        If (pstrDataType.Trim().ToUpper().StartsWith("INT")) Then
            If (pstrRowElement.Trim.Length = 0) Then
                ' Blank numeric fields become NULL rather than 0.
                strFormattedRowValue = "NULL"
            Else
                strFormattedRowValue = ToNumericLiteral(pstrRowElement)
            End If
        ElseIf (pstrDataType.Trim().ToUpper().StartsWith("LONG") OrElse _
                pstrDataType.Trim().ToUpper().StartsWith("BIGINT") OrElse _
                pstrDataType.Trim().ToUpper = "DECIMAL") Then
            If (pstrRowElement.Trim.Length = 0) Then
                strFormattedRowValue = "NULL"
            Else
                strFormattedRowValue = ToNumericLiteral(pstrRowElement)
            End If
        ElseIf (pstrDataType.Trim().ToUpper().StartsWith("VARCHAR") OrElse pstrDataType.Trim().ToUpper() = "STRING" OrElse pstrDataType.Trim().ToUpper() = "CHAR") Then
            ' Text types keep blanks as '' rather than NULL. Whitespace-only text is reduced to an
            ' empty string.
            strFormattedRowValue = "'" & HandleTheSingleCoutes(pstrRowElement) & "'"
        ElseIf (pstrDataType.Trim.ToUpper = "DATETIME") Then
            ' Date and boolean text is quoted with its quotes doubled but otherwise not
            ' reformatted.
            strFormattedRowValue = "'" & Replace(pstrRowElement, "'", "''") & "'"
        ElseIf (pstrDataType.Trim.ToUpper = "BOOLEAN") Then
            strFormattedRowValue = "'" & Replace(pstrRowElement, "'", "''") & "'"
        ElseIf (pstrDataType.Trim.ToUpper = "PRIMARY") Then
            ' The raw text goes into the statement unquoted, so it must already be a valid SQL
            ' literal.
            strFormattedRowValue = pstrRowElement
        End If
        Return strFormattedRowValue
    End Function

    ''' <summary>
    ''' Nothing and whitespace-only input both return an empty string. Other text keeps its spaces
    ''' and has its single quotes doubled.
    ''' </summary>
    Private Shared Function HandleTheSingleCoutes(pstrRowElement As String) As String
        If (Not (pstrRowElement Is Nothing)) AndAlso pstrRowElement.Trim.Length > 0 Then
            If pstrRowElement.IndexOf("'") > -1 Then
                Return pstrRowElement.Replace("'", "''")
            Else
                Return pstrRowElement
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' pobjConnection is ByRef because the method may replace it. An already-open connection is
    ''' reused as is, even if it points to a different file than pstrDataSource.
    ''' </summary>
    Public Shared Function OpenDatabase(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String, Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim strNewDataBase As String
        Try
            ' New=False asks the provider to open an existing file rather than start a fresh
            ' database.
            strNewDataBase = "False"
            If pobjConnection Is Nothing OrElse _
            (Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Open) Then
                pobjConnection = New SQLiteConnection
                ' The path is the startup folder plus pstrDataSource plus ".db". pstrDataSource
                ' may include a subfolder, as OpenUserSpecificDatabase passes "userId\name".
                pobjConnection.ConnectionString = "Data Source=" & Application.StartupPath & "\" & pstrDataSource & ".db;New=" & strNewDataBase & ";Compress=True;Synchronous=False"
                pobjConnection.Open()
            End If
            ' SysInfo is created only when the caller asks for it and the open succeeded.
            If pblnCreateNewFile AndAlso pobjConnection.State = ConnectionState.Open Then
                CreateSysInfoTable(pobjConnection)
            End If
            Return True
        Catch ex As Exception
            ' On failure the connection is closed and the caller's variable is cleared before the
            ' exception is rethrown, so callers get an exception rather than False.
            If Not pobjConnection Is Nothing AndAlso pobjConnection.State <> ConnectionState.Closed Then
                pobjConnection.Close()
            End If
            pobjConnection = Nothing
            Throw
        End Try
    End Function

    Public Shared Function OpenUserSpecificDatabase(ByRef pobjConnection As SQLiteConnection,
                                                  ByVal plngUserIdForConnection As Long,
                                                  ByVal pstrDatabaseName As String,
                                                  Optional ByVal pblnCreateNewFile As Boolean = False) As Boolean
        Dim strMasterDatabasePath As String
        Dim strDatabasePath As String
        Try
            ' First of all we check whether database file exist or not. If not found we are going to copy master database file.
            strMasterDatabasePath = Application.StartupPath + "\" + pstrDatabaseName + ".db"
            ' Each user gets <startup>\<userId>\<name>.db, while the master copy sits directly in
            ' the startup folder.
            strDatabasePath = Application.StartupPath & "\" & plngUserIdForConnection & "\" & pstrDatabaseName & ".db"
            If Not IO.Directory.Exists(Application.StartupPath + "\" + CStr(plngUserIdForConnection)) Then
                IO.Directory.CreateDirectory(Application.StartupPath + "\" + CStr(plngUserIdForConnection))
            End If
            ' The master file is copied only when the user's file is missing, so an existing user
            ' database is never overwritten. A missing master makes Copy throw, and the method
            ' returns False.
            If Not IO.File.Exists(strDatabasePath) Then
                IO.File.Copy(strMasterDatabasePath, strDatabasePath)
            End If
            If IO.File.Exists(strDatabasePath) Then
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, pblnCreateNewFile)
            Else
                ' When the user file is still absent, the open forces the SysInfo table to be
                ' created.
                Return OpenDatabase(pobjConnection, plngUserIdForConnection & "\" & pstrDatabaseName, True)
            End If
        Catch ex As Exception
            ' Every failure, including the exception rethrown by OpenDatabase, is reported as
            ' False.
            Return False
        End Try
    End Function

    Public Shared Function CreateUserSpecificTable(ByRef pobjConnection As SQLiteConnection,
                                                 ByVal plngUserIdForConnection As Long,
                                                 ByVal pstrCreateQuery As String,
                                                 ByVal pstrDatabase As String,
                                                 ByVal pstrTable As String) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Try
            ' A database is opened only when the caller passes Nothing. A connection that is
            ' passed in is used as is, whatever its state.
            If pobjConnection Is Nothing AndAlso Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, pstrDatabase) Then
                Return False
            End If
            If Not pobjConnection Is Nothing Then
                ' pstrCreateQuery runs verbatim, and only when pstrTable is not found, so it
                ' should create that same table.
                If Not DoesTableExist(pstrTable, pobjConnection) Then
                    Dim strCreateQuery As String
                    strCreateQuery = pstrCreateQuery
                    objCommand = pobjConnection.CreateCommand()
                    objCommand.CommandText = strCreateQuery
                    objCommand.ExecuteNonQuery()
                End If
            End If
            ' Returns True both when the table was created and when it already existed.
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' pstrNames is read from index 1 to pintNumberOfColumns, so element 0 is ignored. Each entry
    ''' is a full column definition such as "A INT".
    ''' </summary>
    Public Shared Function GetCreateQuery(ByVal pstrTableName As String, ByVal pstrNames As String(), ByVal pintNumberOfColumns As Integer) As String
        Dim sb As New StringBuilder()
        Dim intCount As Integer
        Try
            sb.Append(" CREATE TABLE " & pstrTableName & " ( ")
            For intCount = 1 To pintNumberOfColumns
                ' Empty entries are skipped. For {"", "A INT", "B TEXT", ""} with 3, the result is
                ' " CREATE TABLE T ( A INT, B TEXT ) ".
                If Not pstrNames(intCount) = "" Then
                    sb.Append(pstrNames(intCount))
                    If Not intCount = pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next
            ' Trailing empty entries leave a dangling ", ", which is removed here.
            If sb.ToString().EndsWith(", ") Then
                sb.Remove(sb.Length - 2, 2)
            End If
            sb.Append(" ) ")
            Return sb.ToString
        Catch ex As Exception
            ' An array shorter than pintNumberOfColumns + 1 throws while indexing and yields an
            ' empty string.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' pstrValues must already be SQL literals, for example from the GetSQL helpers. Names and
    ''' values are written in the same order.
    ''' </summary>
    Public Shared Function GetInsertQuery(ByVal pstrTableName As String, ByVal pstrNames As String(), ByVal pstrValues As String(), ByVal pintNumberOfColumns As Integer, Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intCount As Integer
        Dim intLoop As Integer
        Dim sb As New StringBuilder()
        Try
            ' One-based mode reads indices 1..n. Zero-based mode lowers the bound to read 0..n-1,
            ' so with n=2 it gives "INSERT INTO T ( A, B ) VALUES ( 1, 'x' ); ".
            If pblnStartFromOne Then
                intLoop = 1
            Else
                intLoop = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            sb.Append("INSERT" & " " & "INTO" & " " & pstrTableName & " ( ")
            For intCount = intLoop To pintNumberOfColumns
                ' Unlike GetCreateQuery, empty names are not skipped.
                sb.Append(pstrNames(intCount))
                If intCount <> pintNumberOfColumns Then
                    sb.Append(", ")
                End If
            Next
            sb.Append(" ) " & "VALUES" & " ( ")
            For intCount = intLoop To pintNumberOfColumns
                sb.Append(pstrValues(intCount))
                If intCount <> pintNumberOfColumns Then
                    sb.Append(", ")
                End If
            Next
            sb.Append(" ); ")
            Return sb.ToString()
        Catch ex As Exception
            ' An out-of-range index gives an empty string instead of a partial statement.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The column at pintUpdateKeyIndex is left out of SET and becomes the WHERE condition. With
    ''' names A, B, C (one-based, n=3) and key 1, the result is "UPDATE T SET B=.., C=.. WHERE
    ''' A=..;".
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String,
                                          ByVal pstrNames As String(),
                                          ByVal pstrValues As String(),
                                          ByVal pintUpdateKeyIndex As Integer,
                                          ByVal pintNumberOfColumns As Integer,
                                          Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intCount As Integer
        Dim intLoop As Integer
        Dim sb As New StringBuilder()
        Try
            If pblnStartFromOne Then
                intLoop = 1
            Else
                intLoop = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            sb.Append("UPDATE" & " " & pstrTableName & " " & "SET" & " ")
            For intCount = intLoop To pintNumberOfColumns
                If pintUpdateKeyIndex <> intCount Then
                    sb.Append(pstrNames(intCount) & "=" & pstrValues(intCount))
                    If intCount <> pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next
            ' When the key is the last column, the previous column leaves a dangling ", ", which
            ' is removed here.
            If sb.ToString().EndsWith(", ") Then
                sb.Remove(sb.Length - 2, 2)
            End If
            ' The key index must be valid in both arrays, even when it lies outside the loop
            ' range.
            sb.Append(" WHERE " & pstrNames(pintUpdateKeyIndex) & "=" & pstrValues(pintUpdateKeyIndex))
            sb.Append(";")
            Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Multi-key form: every listed index is left out of SET and joined with AND in the WHERE
    ''' clause.
    ''' </summary>
    Public Shared Function GetUpdateQuery(ByVal pstrTableName As String,
                                          ByVal pstrNames As String(),
                                          ByVal pstrValues As String(),
                                          ByVal pintUpdateKeyIndex As Integer(),
                                          ByVal pintNumberOfColumns As Integer,
                                          Optional ByVal pblnStartFromOne As Boolean = True) As String
        Dim intCount As Integer
        Dim intLoop As Integer
        Dim sb As New StringBuilder()
        Dim htblUpdatekeys As New Hashtable
        Try
            If pblnStartFromOne Then
                intLoop = 1
            Else
                intLoop = 0
                pintNumberOfColumns = pintNumberOfColumns - 1
            End If
            For intCount = 0 To pintUpdateKeyIndex.Length - 1
                ' The Hashtable is used as a set of key indices. A repeated index makes Add throw,
                ' so duplicates give an empty result.
                htblUpdatekeys.Add(Integer.Parse(CStr(pintUpdateKeyIndex(intCount))), pintUpdateKeyIndex(intCount))
            Next
            sb.Append("UPDATE" & " " & pstrTableName & " " & "SET" & " ")
            For intCount = intLoop To pintNumberOfColumns
                ' Keys are stored as Integer, so the lookup matches the Integer loop counter.
                If Not htblUpdatekeys.Contains(intCount) Then
                    sb.Append(pstrNames(intCount) & "=" & pstrValues(intCount))
                    If intCount <> pintNumberOfColumns Then
                        sb.Append(", ")
                    End If
                End If
            Next
            If sb.ToString().EndsWith(", ") Then
                sb.Remove(sb.Length - 2, 2)
            End If
            sb.Append(" WHERE ")
            ' WHERE conditions follow the order of pintUpdateKeyIndex, for example "A=1 AND C=2".
            For intCount = 0 To pintUpdateKeyIndex.Length - 1
                If intCount > 0 Then
                    sb.Append(" AND ")
                End If
                sb.Append(pstrNames(Integer.Parse(CStr(pintUpdateKeyIndex(intCount)))) & "=" & pstrValues(Integer.Parse(CStr(pintUpdateKeyIndex(intCount)))))
            Next
            ' Unlike the single-key overload, no closing semicolon is added.
            Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Counts sqlite_master entries of type table whose names match without regard to case. Single
    ''' quotes in the name are doubled so they stay inside the literal.
    ''' </summary>
    Public Shared Function DoesTableExist(ByVal pstrTableName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Dim objReturnValue As Object
        Try
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = "SELECT Count(*) FROM sqlite_master " & _
                                     "WHERE type ='table' AND Upper(name)=Upper('" & Replace(pstrTableName, "'", "''") & "')"
            objReturnValue = objCommand.ExecuteScalar()
            If objReturnValue Is Nothing Then
                Return False
            Else
                ' Count(*) returns a number, so any positive count means the table exists.
                If (objReturnValue > 0) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            ' Errors such as a closed connection are traced and reported as False, so callers
            ' cannot tell a failed check from a missing table.
            Trace.WriteLine("Error in DoesTableExist : Table : " & pstrTableName)
            Trace.WriteLine("Error in DoesTableExist : Connection : " & pobjConnection.ConnectionString)
            Trace.WriteLine(ex.Message)
            Trace.WriteLine(ex.StackTrace)
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
            objReturnValue = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same check as DoesTableExist, but for views. This method also disposes its command.
    ''' </summary>
    Public Shared Function DoesViewExist(ByVal pstrViewName As String, ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand = Nothing
        Dim objReturnValue As Object
        Try
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = "SELECT Count(*) FROM sqlite_master " &
                                     "WHERE type ='view' AND Upper(name)=Upper('" & Replace(pstrViewName, "'", "''") & "')"
            objReturnValue = objCommand.ExecuteScalar()
            If objReturnValue Is Nothing Then
                Return False
            Else
                If (objReturnValue > 0) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("Error in DoesViewExist : view : " & pstrViewName)
            Trace.WriteLine("Error in DoesViewExist : Connection : " & pobjConnection.ConnectionString)
            Trace.WriteLine(ex.Message)
            Return False
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
            objReturnValue = Nothing
            objCommand = Nothing
        End Try
    End Function

    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String) As Boolean
        ' Passes Nothing so the other overload creates and disposes a command of its own.
        Return ExecuteInsertQuery(pobjConnection, pstrInsertQuery, Nothing)
    End Function

    Public Shared Function ExecuteInsertQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrInsertQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Try
            ' Locking on the connection object makes this wait on any other method in this class
            ' that locks the same instance.
            SyncLock pobjConnection
                Dim objCommand As SQLiteCommand
                ' A caller-supplied command is reused, with its CommandText replaced, and is left
                ' undisposed. Only a command created here is disposed after it runs.
                If pobjCommand Is Nothing Then
                    objCommand = pobjConnection.CreateCommand()
                Else
                    objCommand = pobjCommand
                End If
                objCommand.CommandText = pstrInsertQuery

                Try
                    ' ExecuteNonQuery runs any statement, so the text is not limited to INSERT.
                    objCommand.ExecuteNonQuery()
                Finally
                    If pobjCommand Is Nothing Then
                        objCommand.Dispose()
                    End If
                End Try
            End SyncLock
            Return True
        Catch ex As Exception
            ' Failures trace the full query text and return False instead of throwing.
            Trace.WriteLine("Error in ExecuteInsertQuery :  Query : " & pstrInsertQuery)
            Trace.WriteLine("Error in ExecuteInsertQuery : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as ExecuteInsertQuery. There is no overload without a command, so callers pass
    ''' Nothing to get a temporary one.
    ''' </summary>
    Public Shared Function ExecuteUpdateQuery(ByRef pobjConnection As SQLiteConnection, ByVal pstrUpdateQuery As String, ByRef pobjCommand As SQLiteCommand) As Boolean
        Try
            SyncLock pobjConnection
                Dim objCommand As SQLiteCommand

                If pobjCommand Is Nothing Then
                    objCommand = pobjConnection.CreateCommand()
                Else
                    objCommand = pobjCommand
                End If
                objCommand.CommandText = pstrUpdateQuery
                Try
                    objCommand.ExecuteNonQuery()
                Finally
                    If pobjCommand Is Nothing Then
                        objCommand.Dispose()
                    End If
                End Try
            End SyncLock
            Return True
        Catch ex As Exception
            Trace.WriteLine("Error in ExecuteUpdateQuery :  Query : " & pstrUpdateQuery)
            Trace.WriteLine("Error in ExecuteUpdateQuery : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Called by OpenDatabase when a new file is requested. Returns True whether SYSINFO was
    ''' created now or already existed, and False when the connection is not open or a step fails.
    ''' </summary>
    Private Shared Function CreateSysInfoTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Dim objCommand As SQLiteCommand
        Dim blnStatus As Boolean = False
        Try
            SyncLock pobjConnection
                If pobjConnection.State = ConnectionState.Open Then
                    ' DoesTableExist matches names without regard to case, so "SysInfo" finds the
                    ' SYSINFO table created below.
                    If Not DoesTableExist("SysInfo", pobjConnection) Then
                        objCommand = pobjConnection.CreateCommand()
                        objCommand.CommandText = "CREATE TABLE SYSINFO (CLIENTVERSION VARCHAR(16), SECURITIESUPDATETIME VARCHAR(32), CONTRACTSUPDATETIME VARCHAR(32))"
                        objCommand.ExecuteNonQuery()
                        objCommand = Nothing
                    End If
                    blnStatus = True
                End If
            End SyncLock
        Catch ex As Exception
            objCommand = Nothing
            Return False
        End Try
        Return blnStatus
    End Function

    Private Shared Function GetSQLiteVersion(ByRef pobjConnection As SQLiteConnection, ByVal pstrDataSource As String) As String
        Dim objCommand As SQLiteCommand = Nothing
        Dim objReader As SQLiteDataReader = Nothing
        Try
            SyncLock pobjConnection
                ' OpenDatabase keeps an already-open connection. A failed open rethrows, and the
                ' Catch below turns that into "0".
                If OpenDatabase(pobjConnection, pstrDataSource) Then
                    objCommand = pobjConnection.CreateCommand()
                    objCommand.CommandText = " SELECT * FROM SysInfo "
                    objReader = objCommand.ExecuteReader()
                    If objReader.Read() Then
                        ' Reads CLIENTVERSION from the first SysInfo row as a Long. An empty table
                        ' or a non-numeric value gives "0".
                        Return CType(objReader.Item("CLIENTVERSION"), Long)
                    End If
                End If
            End SyncLock
            Return "0"
        Catch ex As Exception
            Return "0"
        Finally
            If Not objReader Is Nothing Then
                If objReader.IsClosed = False Then
                    ' Any remaining rows are read through before the reader is closed, so the
                    ' shared connection is free for the next command.
                    Do
                    Loop While objReader.Read()
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' This function finds max id for particular table and column
    ''' </summary>
    ''' <param name="pobjConnection">connection object</param>
    ''' <param name="pstrTableName">table name</param>
    ''' <param name="pstrColumnName">column name</param>
    ''' <returns>maximum id</returns>
    Public Shared Function GetMaxId(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String) As Integer
        Dim objCommand As SQLiteCommand = Nothing
        Dim objResult As Object
        Try
            SyncLock pobjConnection
                objCommand = pobjConnection.CreateCommand()
                ' Table and column names are inserted as raw identifiers, with no quoting or
                ' escaping.
                objCommand.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName
                objResult = objCommand.ExecuteScalar()
                ' MAX over an empty table returns NULL, which becomes 0, so 0 means either no rows
                ' or a largest value of 0.
                If Not objResult Is Nothing AndAlso Not objResult Is DBNull.Value Then
                    ' The result is converted implicitly to Integer. A value outside the Integer
                    ' range throws, and the method returns -1.
                    Return (objResult)
                End If
                Return 0
            End SyncLock
        Catch ex As Exception
            Trace.WriteLine("Error in GetMaxId : " & ex.Message)
            ' -1 marks a failure, distinct from the 0 returned for an empty table.
            Return -1
        Finally
            If objCommand Is Nothing = False Then
                objCommand.Dispose()
            End If
        End Try
    End Function

    Public Shared Function GetMaxRowID(ByRef pobjConnection As SQLiteConnection, ByVal pstrTableName As String, ByVal pstrColumnName As String, plngMarketWatchId As Integer) As Integer
        Dim objCommand As SQLiteCommand = Nothing
        Dim objResult As Object
        Try
            SyncLock pobjConnection
                objCommand = pobjConnection.CreateCommand()
                ' Same as GetMaxId, limited to rows whose Constants.MarketWatchTokenBean.f_MwId
                ' column equals plngMarketWatchId.
                objCommand.CommandText = "SELECT Max(" & pstrColumnName & ") FROM " & pstrTableName & " where " & Constants.MarketWatchTokenBean.f_MwId & " = " & plngMarketWatchId
                objResult = objCommand.ExecuteScalar()
                If Not objResult Is Nothing AndAlso Not objResult Is DBNull.Value Then
                    Return (objResult)
                End If
                Return 0
            End SyncLock
        Catch ex As Exception
            ' Failures are traced with the GetMaxId label, so log lines from the two methods look
            ' the same.
            Trace.WriteLine("Error in GetMaxId : " & ex.Message)
            Return -1
        Finally
            If objCommand Is Nothing = False Then
                objCommand.Dispose()
            End If
        End Try
    End Function

End Class
