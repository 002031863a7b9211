' Stores and restores each window's position and size per user in a local SQLite table whose
' columns are described once by the enum and the name array from GetNames. OpenTable opens the
' user's screen-fields database and creates the table when it is missing. The two readers return a
' Hashtable of GUI.WindowLocationAndSize keyed by upper-cased window name.
' SaveWindowsLocationAndSize fills the shared CurrentUserSetting array for one window at a time,
' then asks IsKeyPresent whether to build an UPDATE or an INSERT, so the query builders depend on
' that array being filled first.
Imports Finisar.SQLite
Imports Infrastructure

Public Class UserWindowSettings
    'Note: Make Any changes in constants below only
    Private Enum enumColumns
        WindowName = 1
        Width = 2
        Height = 3
        XPosition = 4
        YPosition = 5
    End Enum
    ''' <summary>
    ''' VB array bounds are upper limits, so Dim x(NUMBER_OF_COLUMNS) gives six slots, enough for
    ''' enum values 1 to 5.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 5
    Private Shared TABLE_NAME As String = "UserWindowSettings"
    'Note: Make Any changes in constants above only
    Private Shared CurrentUserSetting() As String
    ''' <summary>
    ''' Maps each enumColumns value to its column name, and every query in the class reads its
    ''' column names from here.
    ''' </summary>
    Private Shared Function GetNames() As String()
        Dim arrstrNames(NUMBER_OF_COLUMNS) As String

        arrstrNames(enumColumns.WindowName) = "WindowName"
        arrstrNames(enumColumns.Width) = "Width"
        arrstrNames(enumColumns.Height) = "Height"
        arrstrNames(enumColumns.XPosition) = "XPosition"
        arrstrNames(enumColumns.YPosition) = "YPosition"

        Return arrstrNames
    End Function
    ''' <summary>
    ''' Builds one "name type" definition per column, window name as varchar(30) and the four
    ''' numbers as int, and passes them with the count to LocalDbUtility; an empty create query or
    ''' any exception gives False.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim arrstrColumns(NUMBER_OF_COLUMNS) As String
        Dim strCreateQuery As String

        Try
            Dim arrstrNames() As String

            arrstrNames = GetNames()

            arrstrColumns(enumColumns.WindowName) = arrstrNames(enumColumns.WindowName) & " varchar(30)"
            arrstrColumns(enumColumns.Width) = arrstrNames(enumColumns.Width) & " int"
            arrstrColumns(enumColumns.Height) = arrstrNames(enumColumns.Height) & " int"
            arrstrColumns(enumColumns.XPosition) = arrstrNames(enumColumns.XPosition) & " int"
            arrstrColumns(enumColumns.YPosition) = arrstrNames(enumColumns.YPosition) & " int"

            strCreateQuery = LocalDbUtility.GetCreateQuery(TABLE_NAME, arrstrColumns, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserWindowSettings.CreateTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the table already exists or was just created, and False when the
    ''' connection is still Nothing after opening or anything throws; errors are logged, not
    ''' rethrown.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            ' The connection is passed by reference and checked for Nothing right after, so this
            ' call is what makes it usable.
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Column names come from GetNames and values from CurrentUserSetting in the same enum order,
    ''' so both arrays line up slot for slot when handed to LocalDbUtility.GetInsertQuery.
    ''' </summary>
    Private Shared Function GetInsertQuery() As String
        Dim strColumns(NUMBER_OF_COLUMNS) As String
        Dim strValues(NUMBER_OF_COLUMNS) As String

        strColumns = GetNames()
        Try
            ' The window name is stored upper-cased, which is what the equality lookups in
            ' GetUpdateQuery, IsKeyPresent and the single-screen reader rely on to find the row
            ' again.
            strValues(enumColumns.WindowName) = LocalDbUtility.GetSQLStringValue(CurrentUserSetting(enumColumns.WindowName)).ToUpper
            strValues(enumColumns.Width) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(enumColumns.Width))
            strValues(enumColumns.Height) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(enumColumns.Height))
            strValues(enumColumns.XPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(enumColumns.XPosition))
            strValues(enumColumns.YPosition) = LocalDbUtility.GetSQLNumericValue(CurrentUserSetting(enumColumns.YPosition))
            Return LocalDbUtility.GetInsertQuery(TABLE_NAME, strColumns, strValues, NUMBER_OF_COLUMNS, True)
        Catch exp As Exception
            Logger.WriteLog("Error in UserWindowSettings.GetInsertQuery : " & exp.Message)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Only the four numeric columns are set; the window name is the key in the WHERE clause and is
    ''' never changed by an update.
    ''' </summary>
    Private Shared Function GetUpdateQuery() As String
        Dim strBuilder As New System.Text.StringBuilder

        Try
            Dim arrstrNames() As String

            arrstrNames = GetNames()
            strBuilder.Append("UPDATE ").Append(TABLE_NAME).Append(" SET ")
            ' The numbers are appended as plain text with no quoting, which matches the int
            ' columns created in CreateTable.
            strBuilder.Append(arrstrNames(enumColumns.Width)).Append(" = ").Append(CurrentUserSetting(enumColumns.Width)).Append(", ")
            strBuilder.Append(arrstrNames(enumColumns.Height)).Append(" = ").Append(CurrentUserSetting(enumColumns.Height)).Append(", ")
            strBuilder.Append(arrstrNames(enumColumns.XPosition)).Append(" = ").Append(CurrentUserSetting(enumColumns.XPosition)).Append(", ")
            strBuilder.Append(arrstrNames(enumColumns.YPosition)).Append(" = ").Append(CurrentUserSetting(enumColumns.YPosition))
            strBuilder.Append(" WHERE ")
            ' The name is upper-cased and single quotes are doubled, so a window named Joe's Form
            ' becomes the literal 'JOE''S FORM'.
            strBuilder.Append(arrstrNames(enumColumns.WindowName)).Append(" = '").Append(CurrentUserSetting(enumColumns.WindowName).ToUpper.Replace("'", "''")).Append("'")

            Return strBuilder.ToString
        Catch exp As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & exp.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Decides between UPDATE and INSERT in SaveWindowsLocationAndSize; a missing row, an empty
    ''' stored name or any exception all return False, so a failed lookup leads to an insert.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pstrKey As String) As Boolean
        Dim objSqliteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim strKeyFromTable As String = Nothing

        Try
            Dim arrstrNames() As String

            arrstrNames = GetNames()

            objSqliteCommand = pobjConnection.CreateCommand
            With objSqliteCommand
                ' SQLite column names ignore case, so the upper-cased column name still refers to
                ' WindowName; the key is upper-cased and quote-escaped the same way as in
                ' GetUpdateQuery.
                .CommandText = "SELECT " & arrstrNames(enumColumns.WindowName) & " FROM " & TABLE_NAME & " WHERE " & arrstrNames(enumColumns.WindowName).ToUpper & " = '" & pstrKey.ToUpper.Replace("'", "''") & "'"
                ' ExecuteScalar returns Nothing when no row matches, and that is the first case
                ' checked below.
                strKeyFromTable = .ExecuteScalar
            End With

            If strKeyFromTable Is Nothing Then
                Return False
            Else
                If strKeyFromTable.ToString <> "" Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        Finally
            If objSqliteCommand IsNot Nothing Then
                objSqliteCommand.Dispose()
            End If
            objSqliteCommand = Nothing
            strKeyFromTable = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reads every stored window for the user into one table; it returns Nothing instead of an
    ''' empty table, both when there are no rows and on any error, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long) As Hashtable
        Dim objSqliteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim objWindowLocation As GUI.WindowLocationAndSize
        Dim htWindowLocationAndSize As Hashtable = Nothing

        Try
            Dim arrstrNames() As String

            arrstrNames = GetNames()

            ' The Boolean result is ignored; if the table is missing and cannot be created, the
            ' SELECT below throws and the method returns Nothing.
            OpenTable(pobjConnection, plngUserIdForConnection)
            objSqliteCommand = pobjConnection.CreateCommand
            objSqliteCommand.CommandText = "SELECT * FROM UserWindowSettings "
            objReader = objSqliteCommand.ExecuteReader
            If objReader IsNot Nothing Then
                htWindowLocationAndSize = New Hashtable
                While objReader.Read()
                    Try
                        ' The constructor takes name, X, Y, width, height, which differs from the
                        ' enum order, so each value is fetched by column name, not by position.
                        objWindowLocation = New GUI.WindowLocationAndSize(objReader.Item(arrstrNames(enumColumns.WindowName)), objReader.Item(arrstrNames(enumColumns.XPosition)), objReader.Item(arrstrNames(enumColumns.YPosition)), objReader.Item(arrstrNames(enumColumns.Width)), objReader.Item(arrstrNames(enumColumns.Height)))
                        ' Keys are upper-cased, so two rows whose names differ only in case share
                        ' one key and the later row read replaces the earlier one.
                        If htWindowLocationAndSize.Contains(objWindowLocation.Name.ToUpper) = False Then
                            htWindowLocationAndSize.Add(objWindowLocation.Name.ToUpper, objWindowLocation)
                        Else
                            htWindowLocationAndSize.Remove(objWindowLocation.Name.ToUpper)
                            htWindowLocationAndSize.Add(objWindowLocation.Name.ToUpper, objWindowLocation)
                        End If
                    Catch e As Exception
                        ' A bad row is logged and skipped, and the rest of the rows are still
                        ' read.
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & e.Message)
                    End Try
                End While
            End If

            ' An empty table is turned into Nothing, so a caller never receives a Hashtable with
            ' zero entries.
            If htWindowLocationAndSize IsNot Nothing AndAlso htWindowLocationAndSize.Count <= 0 Then htWindowLocationAndSize = Nothing

            Return htWindowLocationAndSize
        Catch exp As Exception
            Return Nothing
        Finally
            If objReader IsNot Nothing Then
                If objReader.IsClosed = False Then
                    ' Any rows left unread are drained before Close, and both the reader and the
                    ' command are released even when the method leaves early.
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If objSqliteCommand IsNot Nothing Then
                objSqliteCommand.Dispose()
                objSqliteCommand = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' Looks up one window by name and returns a table with at most one entry, or Nothing when no
    ''' row matches or an error occurs.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrScreenName As String) As Hashtable
        Dim objSqliteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim objReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim objWindowLocation As GUI.WindowLocationAndSize
        Dim htWindowLocationAndSize As Hashtable = Nothing
        Dim arrstrNames() As String = Nothing

        Try
            ' Trimming and upper-casing make "  order " match the stored name ORDER, because names
            ' are stored upper-cased; a Nothing name throws here and the method returns Nothing.
            pstrScreenName = pstrScreenName.Trim.ToUpper
            arrstrNames = GetNames()

            OpenTable(pobjConnection, plngUserIdForConnection)
            objSqliteCommand = pobjConnection.CreateCommand
            ' Matched by equality, so a "%" or "_" inside the name is a literal character.
            objSqliteCommand.CommandText = "SELECT * FROM UserWindowSettings Where WindowName = '" & pstrScreenName.Replace("'", "''") & "'"
            objReader = objSqliteCommand.ExecuteReader
            If objReader IsNot Nothing Then
                htWindowLocationAndSize = New Hashtable
                ' Only the first matching row is read; the Finally block drains any others before
                ' closing the reader.
                If objReader.Read Then
                    Try
                        objWindowLocation = New GUI.WindowLocationAndSize(objReader.Item(arrstrNames(enumColumns.WindowName)), objReader.Item(arrstrNames(enumColumns.XPosition)), objReader.Item(arrstrNames(enumColumns.YPosition)), objReader.Item(arrstrNames(enumColumns.Width)), objReader.Item(arrstrNames(enumColumns.Height)))
                        If htWindowLocationAndSize.Contains(objWindowLocation.Name.ToUpper) = False Then
                            htWindowLocationAndSize.Add(objWindowLocation.Name.ToUpper, objWindowLocation)
                        Else
                            htWindowLocationAndSize.Remove(objWindowLocation.Name.ToUpper)
                            htWindowLocationAndSize.Add(objWindowLocation.Name.ToUpper, objWindowLocation)
                        End If
                    Catch e As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & e.Message)
                    End Try
                End If
            End If

            ' Gives the same Nothing-for-empty result as the reader for all windows, so both
            ' overloads can be handled alike by callers.
            If htWindowLocationAndSize IsNot Nothing AndAlso htWindowLocationAndSize.Count <= 0 Then htWindowLocationAndSize = Nothing
            Return htWindowLocationAndSize
        Catch exp As Exception
            Return Nothing
        Finally
            If objReader IsNot Nothing Then
                If objReader.IsClosed = False Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If objSqliteCommand IsNot Nothing Then
                objSqliteCommand.Dispose()
                objSqliteCommand = Nothing
            End If
        End Try
    End Function
    ''' <summary>
    ''' With pblnCalledForAllForms True, only entries whose StateChanged is set are written; with
    ''' False, every entry is written. Each entry runs in its own Try, so one failure is logged and
    ''' the loop moves on to the next window.
    ''' </summary>
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByRef pobjWindowLocationAndSize As Hashtable, Optional ByVal pblnCalledForAllForms As Boolean = False)
        Dim objSqliteCommand As Finisar.SQLite.SQLiteCommand = Nothing
        Dim strQuery As String
        Try
            If pobjWindowLocationAndSize IsNot Nothing AndAlso pobjWindowLocationAndSize.Count > 0 Then
                For Each objWindowLocationAndSize As GUI.WindowLocationAndSize In pobjWindowLocationAndSize.Values
                    Try
                        ' Both branches run the same steps; only the condition that selects an
                        ' entry differs.
                        If pblnCalledForAllForms AndAlso objWindowLocationAndSize.StateChanged Then
                            ' ReDim clears the shared array for each window, so no value from the
                            ' previous entry can leak into this window's query.
                            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                            CurrentUserSetting(UserWindowSettings.enumColumns.WindowName) = objWindowLocationAndSize.Name
                            CurrentUserSetting(UserWindowSettings.enumColumns.XPosition) = objWindowLocationAndSize.Location.X
                            CurrentUserSetting(UserWindowSettings.enumColumns.YPosition) = objWindowLocationAndSize.Location.Y
                            CurrentUserSetting(UserWindowSettings.enumColumns.Width) = objWindowLocationAndSize.Size.Width
                            CurrentUserSetting(UserWindowSettings.enumColumns.Height) = objWindowLocationAndSize.Size.Height

                            ' The database is reopened for each entry using the logged-in user's
                            ' id from modMDI, not a value passed to this method.
                            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, modMDI.gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                            ' IsKeyPresent must run after CurrentUserSetting is filled and before
                            ' the query is built, because the builders read the array for the same
                            ' window that was just checked.
                            If UserWindowSettings.IsKeyPresent(pobjConnection, objWindowLocationAndSize.Name) Then
                                strQuery = UserWindowSettings.GetUpdateQuery
                            Else
                                strQuery = UserWindowSettings.GetInsertQuery
                            End If
                            objSqliteCommand = pobjConnection.CreateCommand
                            objSqliteCommand.CommandText = strQuery
                            objSqliteCommand.ExecuteNonQuery()


                        ElseIf pblnCalledForAllForms = False Then
                            ' Reached only when pblnCalledForAllForms is False; with True and
                            ' StateChanged unset, the entry is skipped without any database work.
                            ReDim CurrentUserSetting(NUMBER_OF_COLUMNS)
                            CurrentUserSetting(UserWindowSettings.enumColumns.WindowName) = objWindowLocationAndSize.Name
                            CurrentUserSetting(UserWindowSettings.enumColumns.XPosition) = objWindowLocationAndSize.Location.X
                            CurrentUserSetting(UserWindowSettings.enumColumns.YPosition) = objWindowLocationAndSize.Location.Y
                            CurrentUserSetting(UserWindowSettings.enumColumns.Width) = objWindowLocationAndSize.Size.Width
                            CurrentUserSetting(UserWindowSettings.enumColumns.Height) = objWindowLocationAndSize.Size.Height

                            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, modMDI.gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

                            If UserWindowSettings.IsKeyPresent(pobjConnection, objWindowLocationAndSize.Name) Then
                                strQuery = UserWindowSettings.GetUpdateQuery
                            Else
                                strQuery = UserWindowSettings.GetInsertQuery
                            End If
                            objSqliteCommand = pobjConnection.CreateCommand
                            objSqliteCommand.CommandText = strQuery
                            objSqliteCommand.ExecuteNonQuery()
                        End If
                    Catch ex As Exception
                        ' The command is disposed in Finally for each entry, so a failed
                        ' ExecuteNonQuery does not leave it open while the loop goes on.
                        Logger.WriteLog("Error in SaveWindowsLoctionAndSize Loop : " & ex.Message)
                    Finally
                        If objSqliteCommand IsNot Nothing Then
                            objSqliteCommand.Dispose()
                            objSqliteCommand = Nothing
                        End If
                    End Try
                Next
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in SaveWindowsLocationAndSize : " & ex.Message)
        End Try
    End Sub
End Class
