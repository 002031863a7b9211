' Stores and restores each window's position and size in a per-user local SQL table, with one row
' per window name. OpenTable opens the user database and creates the table on first use. Both
' lookups call it and then read rows into a Hashtable keyed by the upper-cased window name. Saving
' walks a Hashtable of GUI.WindowLocationAndSize entries and copies each into the shared
' CurrentUserSetting array. IsKeyPresent then decides whether to run the update or the insert
' text, both built from that array. The query builders read only CurrentUserSetting, so it must be
' filled immediately before either of them is called.
Imports System.Data.SqlClient
Imports Infrastructure
Imports Utilities

Public Class UserWindowSettingsSQL

#Region " MemberVariables "
    ''' <summary>
    ''' Holds the values of the window currently being saved, indexed by the UserWindowSettings
    ''' enum. SaveWindowsLocationAndSize replaces it for each entry and GetInsertQuery and
    ''' GetUpdateQuery read it, so its contents matter only between those two steps.
    ''' </summary>
    Private Shared CurrentUserSetting() As String
    Private Shared TABLE_NAME As String = "UserWindowSettings"
    ''' <summary>
    ''' Used as the upper bound of every column array, so each array has indices 0 to 5. The enum
    ''' starts at 1, which leaves slot 0 unused.
    ''' </summary>
    Private Shared NUMBER_OF_COLUMNS As Integer = 5

    ' Column names in database
    Private Enum UserWindowSettings
        ''' <summary>
        ''' These values also serve as indices into the name, value, definition and setting arrays,
        ''' so renumbering one changes the slot that every array uses.
        ''' </summary>
        WindowName = 1
        Width = 2
        Height = 3
        XPosition = 4
        YPosition = 5
    End Enum
#End Region

    ' Get Column Names
    Private Shared Function GetNames() As String()
        ' Each call builds a new array with slot 0 left Nothing, so a caller can change its copy
        ' without affecting other callers.
        Dim strNames(NUMBER_OF_COLUMNS) As String
        strNames(UserWindowSettings.WindowName) = "WindowName"
        strNames(UserWindowSettings.Width) = "Width"
        strNames(UserWindowSettings.Height) = "Height"
        strNames(UserWindowSettings.XPosition) = "XPosition"
        strNames(UserWindowSettings.YPosition) = "YPosition"
        Return strNames
    End Function

#Region "Table Create/Open"
    ''' <summary>
    ''' Builds one column definition per field and asks LocalDbUtilitySQL to create the table in the
    ''' user's database. Returns False and logs the exception when no statement could be built or
    ''' any step throws.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As Data.SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim strCreateQuery As String
        Dim strCreateString(NUMBER_OF_COLUMNS) As String


        Try
            Dim strNames As String() = GetNames()

            ' Account Table field
            strCreateString(UserWindowSettings.WindowName) = strNames(UserWindowSettings.WindowName) & " varchar(30)"
            strCreateString(UserWindowSettings.Width) = strNames(UserWindowSettings.Width) & " int"
            strCreateString(UserWindowSettings.Height) = strNames(UserWindowSettings.Height) & " int"
            strCreateString(UserWindowSettings.XPosition) = strNames(UserWindowSettings.XPosition) & " int"
            strCreateString(UserWindowSettings.YPosition) = strNames(UserWindowSettings.YPosition) & " int"

            ' The definitions array is passed together with its column count. An empty result
            ' means there is no statement to run, and the method returns False without touching
            ' the database.
            strCreateQuery = Utilities.LocalDbUtilitySQL.GetCreateQuery(TABLE_NAME, strCreateString, NUMBER_OF_COLUMNS)

            If strCreateQuery <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, "UserScreenFields_Express", TABLE_NAME)
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in UserWindowSettings.CreateTable : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the user-specific database through the ByRef connection, which the utility call may
    ''' assign. If the connection is still Nothing afterwards, the result is False. An existing
    ''' table gives True, and a missing table is created with its result returned. Any exception is
    ''' logged and returns False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Try
            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, "UserScreenFields_Express", Application.StartupPath, "")
            If Not pobjConnection Is Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.OpenTable : " & ex.Message)
            Return False
        End Try

    End Function
#End Region

#Region "Insert/Update"
    ' Insert Query for a client Name
    Private Shared Function GetInsertQuery() As String

        Dim strColumns(NUMBER_OF_COLUMNS) As String
        Dim strValues(NUMBER_OF_COLUMNS) As String
        Dim strQuery As String

        strColumns = GetNames()

        Try
            ' Values come from CurrentUserSetting: the window name is formatted as an SQL string
            ' and the four measurements as numbers. The utility then pairs them with the column
            ' names from GetNames to build the insert.
            strValues(UserWindowSettings.WindowName) = LocalDbUtilitySQL.GetSQLStringValue(CurrentUserSetting(UserWindowSettings.WindowName))
            strValues(UserWindowSettings.Width) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Width))
            strValues(UserWindowSettings.Height) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.Height))
            strValues(UserWindowSettings.XPosition) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.XPosition))
            strValues(UserWindowSettings.YPosition) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentUserSetting(UserWindowSettings.YPosition))
            strQuery = Utilities.LocalDbUtilitySQL.GetInsertQuery(TABLE_NAME, strColumns, strValues, NUMBER_OF_COLUMNS, True)

            Return strQuery

        Catch ex As Exception
            ' When an empty string comes back here, the caller's ExecuteNonQuery fails for that
            ' window, and the save loop logs the error and moves on.
            Logger.WriteLog("Error in UserWindowSettings.GetInsertQuery : " & ex.Message)
            ' In case of error Return '
            Return ""
        End Try

    End Function

    ' Update Query for a client Name
    Private Shared Function GetUpdateQuery() As String

        ' Example: with Width 800, Height 600, XPosition 10 and YPosition 20, the text is "UPDATE
        ' UserWindowSettings SET Width = 800, Height = 600, XPosition = 10, YPosition = 20 WHERE
        ' WindowName = @WindowName".
        Dim objSbQuery As New System.Text.StringBuilder

        Try

            Dim strNames As String() = GetNames()

            objSbQuery.Append("UPDATE ")
            objSbQuery.Append(TABLE_NAME)
            objSbQuery.Append(" SET ")

            ' The four numbers are appended unquoted, exactly as stored in CurrentUserSetting.
            ' Only the window name is bound, through @WindowName, and the caller adds that
            ' parameter to the command.
            objSbQuery.Append(strNames(UserWindowSettings.Width)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Width)).Append(", ")
            objSbQuery.Append(strNames(UserWindowSettings.Height)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.Height)).Append(", ")
            objSbQuery.Append(strNames(UserWindowSettings.XPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.XPosition)).Append(", ")
            objSbQuery.Append(strNames(UserWindowSettings.YPosition)).Append(" = ").Append(CurrentUserSetting(UserWindowSettings.YPosition))

            objSbQuery.Append(" WHERE ")
            objSbQuery.Append(strNames(UserWindowSettings.WindowName)).Append(" = @WindowName")

            Return objSbQuery.ToString

        Catch ex As Exception
            Logger.WriteLog("Error in UserSetting.GetUpdateQuery : " & ex.Message)
            ' In case of error Return '
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Returns True only when a row with the given window name returns a non-empty value. No row,
    ''' an empty string or any exception all give False, which sends the save path to an insert.
    ''' </summary>
    Private Shared Function IsKeyPresent(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String) As Boolean

        Dim objCommand As SqlCommand = Nothing
        Dim strValue As String
        Try
            Dim strNames() As String = GetNames()
            objCommand = pobjConnection.CreateCommand
            ' The name is bound as @Key. Only whether a non-empty value comes back matters, not
            ' the value itself.
            objCommand.CommandText = "SELECT " + strNames(UserWindowSettings.WindowName) + " FROM " + TABLE_NAME + " WHERE " + strNames(UserWindowSettings.WindowName) + " = @Key"
            objCommand.Parameters.AddWithValue("@Key", pstrKey)
            ' ExecuteScalar returns Nothing when no row matches, and CStr keeps it Nothing, so the
            ' first branch below covers that case.
            strValue = CStr(objCommand.ExecuteScalar)
            If strValue Is Nothing Then
                Return False
            Else
                If strValue.ToString <> "" Then
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Return False
        Finally
            ' The command is disposed on both the success and the error path. The connection is
            ' left open for the caller.
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
            strValue = Nothing
        End Try

    End Function
#End Region

#Region "GetEntity"
    ''' <summary>
    ''' Opens the table, creating it if needed, and loads every row. If the connection is still
    ''' Nothing after OpenTable, CreateCommand throws and the method returns Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, _
                                                     ByVal plngUserIdForConnection As Long) _
                                                     As Hashtable

        Dim objCommand As SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim objWindowPositionDetails As GUI.WindowLocationAndSize
        Dim hshWindowPositions As Hashtable = Nothing

        Try
            ' Get column names
            Dim strNames() As String = GetNames()

            ' Open Table
            OpenTable(pobjConnection, plngUserIdForConnection)

            'Create the Command
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT * FROM " + TABLE_NAME

            objReader = objCommand.ExecuteReader

            If Not objReader Is Nothing Then
                hshWindowPositions = New Hashtable()
                ' Keys are upper-cased names, so rows that differ only in case collapse into one
                ' entry. A row whose values fail to convert, such as one with a NULL size that
                ' CInt cannot take, is logged and skipped without stopping the loop.
                Do While objReader.Read
                    Try
                        ' If User settings avlaible then loaf'
                        objWindowPositionDetails = New GUI.WindowLocationAndSize(CStr(objReader.Item(strNames(UserWindowSettings.WindowName))), _
                                                                                  CInt(objReader.Item(strNames(UserWindowSettings.XPosition))), _
                                                                                  CInt(objReader.Item(strNames(UserWindowSettings.YPosition))), _
                                                                                  CInt(objReader.Item(strNames(UserWindowSettings.Width))), _
                                                                                  CInt(objReader.Item(strNames(UserWindowSettings.Height))))
                        ' Remove followed by Add replaces an existing entry. For example, rows
                        ' "Order" and "ORDER" both map to the key ORDER, and the Hashtable keeps
                        ' whichever row was read later.
                        If Not hshWindowPositions.Contains(UCase$(objWindowPositionDetails.Name)) Then
                            hshWindowPositions.Add(UCase$(objWindowPositionDetails.Name), objWindowPositionDetails)
                        Else
                            hshWindowPositions.Remove(UCase$(objWindowPositionDetails.Name))
                            hshWindowPositions.Add(UCase$(objWindowPositionDetails.Name), objWindowPositionDetails)
                        End If

                    Catch ex As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & ex.Message)
                    End Try

                Loop
            End If


            ' An empty result is returned as Nothing rather than an empty Hashtable, so callers
            ' only need to test for Nothing.
            If Not hshWindowPositions Is Nothing AndAlso hshWindowPositions.Count <= 0 Then
                hshWindowPositions = Nothing
            End If
            Return hshWindowPositions

        Catch ex As Exception
            Return Nothing
        Finally
            ' Runs on both the success and the error path: any unread rows are drained before
            ' Close, and the command reference is released without being disposed.
            If Not objReader Is Nothing Then
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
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
    ''' Looks up one window by name. The name is trimmed, upper-cased and matched by equality, so % or
    ''' _ in it are literal characters. Only the first matching row is read, so the result holds at most
    ''' one entry, or is Nothing.
    ''' </summary>
    Public Shared Function GetWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, _
                                                       ByVal plngUserIdForConnection As Long, _
                                                       ByVal pstrScreenName As String) As Hashtable

        Dim objCommand As SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim objWindowPositionDetails As GUI.WindowLocationAndSize
        Dim hshWindowPositions As Hashtable = Nothing
        Dim pstrfields As String() = GetNames()

        Try
            ' Trim and ToUpper throw on a Nothing name, and the catch below turns that into a
            ' Nothing result. The query parameter receives the trimmed, upper-cased name.
            pstrScreenName = pstrScreenName.Trim().ToUpper()
            OpenTable(pobjConnection, plngUserIdForConnection)
            objCommand = pobjConnection.CreateCommand
            ' The table name is written out literally here instead of using TABLE_NAME, so the two
            ' must be kept identical.
            objCommand.CommandText = "SELECT * FROM " + "UserWindowSettings Where WindowName = @ScreenName"
            objCommand.Parameters.AddWithValue("@ScreenName", pstrScreenName)
            objReader = objCommand.ExecuteReader

            If Not objReader Is Nothing Then
                hshWindowPositions = New Hashtable()
                ' Any further matching rows are never loaded; the drain in Finally skips past
                ' them.
                If objReader.Read() Then
                    Try
                        objWindowPositionDetails = New GUI.WindowLocationAndSize(CStr(objReader.Item(pstrfields(UserWindowSettings.WindowName))), _
                                                                                 CInt(objReader.Item(pstrfields(UserWindowSettings.XPosition))), _
                                                                                 CInt(objReader.Item(pstrfields(UserWindowSettings.YPosition))), _
                                                                                 CInt(objReader.Item(pstrfields(UserWindowSettings.Width))), _
                                                                                 CInt(objReader.Item(pstrfields(UserWindowSettings.Height))))
                        ' With only one row read into an empty Hashtable, Contains is always False
                        ' here, so the entry is always added directly.
                        If Not hshWindowPositions.Contains(UCase$(objWindowPositionDetails.Name)) Then
                            hshWindowPositions.Add(UCase$(objWindowPositionDetails.Name), objWindowPositionDetails)
                        Else
                            hshWindowPositions.Remove(UCase$(objWindowPositionDetails.Name))
                            hshWindowPositions.Add(UCase$(objWindowPositionDetails.Name), objWindowPositionDetails)
                        End If

                    Catch ex As Exception
                        Logger.WriteLog("Error in GetWindowsLocationAndSize Loop : " & ex.Message)
                    End Try
                End If

            End If

            ' The result is also Nothing when the matching row failed to convert and was skipped.
            If Not hshWindowPositions Is Nothing AndAlso hshWindowPositions.Count <= 0 Then
                hshWindowPositions = Nothing
            End If

            Return hshWindowPositions
        Catch ex As Exception
            Return Nothing
        Finally
            If Not objReader Is Nothing Then
                If Not objReader.IsClosed Then
                    While objReader.Read
                    End While
                    objReader.Close()
                End If
                objReader = Nothing
            End If
            If Not objCommand Is Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Function
#End Region

#Region "SaveEntity"
    ' Save the user setting provided in command data
    Public Shared Sub SaveWindowsLocationAndSize(ByRef pobjConnection As SqlConnection, _
                                                ByRef pobjWindowLocationAndSize As Hashtable, _
                                                Optional ByVal pblnCalledForAllForms As Boolean = False)
        Try
            ' A Nothing or empty Hashtable saves nothing. With pblnCalledForAllForms set, only
            ' entries whose StateChanged is True are written; otherwise every entry is written.
            If Not pobjWindowLocationAndSize Is Nothing AndAlso pobjWindowLocationAndSize.Count > 0 Then
                For Each objWindowLocationAndSize As GUI.WindowLocationAndSize In pobjWindowLocationAndSize.Values
                    Try
                        If pblnCalledForAllForms Then
                            If objWindowLocationAndSize.StateChanged Then
                                Dim strQuery As String
                                Dim objCommand As SqlCommand

                                ' A new array for each entry keeps the previous window's values
                                ' out of this query. It must be filled before GetInsertQuery or
                                ' GetUpdateQuery runs.
                                CurrentUserSetting = New String((NUMBER_OF_COLUMNS)) {}

                                ' Set Current User Setting info
                                CurrentUserSetting(UserWindowSettings.WindowName) = objWindowLocationAndSize.Name
                                ' Location and size are stored as text and turned back into SQL
                                ' literals by the query builders. For example, a window at (10,
                                ' 20) sized 800x600 stores "10", "20", "800" and "600".
                                CurrentUserSetting(UserWindowSettings.XPosition) = CStr(objWindowLocationAndSize.Location.X)
                                CurrentUserSetting(UserWindowSettings.YPosition) = CStr(objWindowLocationAndSize.Location.Y)
                                CurrentUserSetting(UserWindowSettings.Width) = CStr(objWindowLocationAndSize.Size.Width)
                                CurrentUserSetting(UserWindowSettings.Height) = CStr(objWindowLocationAndSize.Size.Height)

                                ' Open User Specific Database
                                Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, modMDI.gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")

                                ' Check if key is present in table; if present then update it else add it
                                If IsKeyPresent(pobjConnection, objWindowLocationAndSize.Name) Then
                                    ' Update Key
                                    strQuery = GetUpdateQuery()
                                Else
                                    ' Add key
                                    strQuery = GetInsertQuery()
                                End If


                                ' Execute Query
                                objCommand = pobjConnection.CreateCommand
                                ' Before the key check, the database was reopened for the user id
                                ' held in modMDI.gobjUtilityLoginDetails. That check chose update
                                ' text when the name already has a row and insert text otherwise.
                                objCommand.CommandText = strQuery
                                ' @WindowName is bound for both queries, and a Nothing name is
                                ' sent as DBNull.
                                objCommand.Parameters.AddWithValue("@WindowName", If(CObj(objWindowLocationAndSize.Name), DBNull.Value))
                                objCommand.ExecuteNonQuery()

                            End If
                        Else
                            Dim strQuery As String
                            Dim objCommand As SqlCommand

                            ' This branch repeats the same upsert steps for every entry, without
                            ' checking StateChanged.
                            CurrentUserSetting = New String((NUMBER_OF_COLUMNS)) {}

                            ' Set Current User Setting info
                            CurrentUserSetting(UserWindowSettings.WindowName) = objWindowLocationAndSize.Name
                            CurrentUserSetting(UserWindowSettings.XPosition) = CStr(objWindowLocationAndSize.Location.X)
                            CurrentUserSetting(UserWindowSettings.YPosition) = CStr(objWindowLocationAndSize.Location.Y)
                            CurrentUserSetting(UserWindowSettings.Width) = CStr(objWindowLocationAndSize.Size.Width)
                            CurrentUserSetting(UserWindowSettings.Height) = CStr(objWindowLocationAndSize.Size.Height)

                            ' Open User Specific Database
                            Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, modMDI.gobjUtilityLoginDetails.UserId, "UserScreenFields_Express", Application.StartupPath, "")

                            ' Check if key is present in table; if present then update it else add it
                            If IsKeyPresent(pobjConnection, objWindowLocationAndSize.Name) Then
                                ' Update Key
                                strQuery = GetUpdateQuery()
                            Else
                                ' Add key
                                strQuery = GetInsertQuery()
                            End If


                            ' Execute Query
                            objCommand = pobjConnection.CreateCommand
                            objCommand.CommandText = strQuery
                            objCommand.Parameters.AddWithValue("@WindowName", If(CObj(objWindowLocationAndSize.Name), DBNull.Value))
                            objCommand.ExecuteNonQuery()

                        End If
                    Catch ex As Exception
                        ' A failure for one window is logged here, and the remaining windows are
                        ' still saved.
                        Logger.WriteLog("Error in SaveWindowsLoctionAndSize Loop : " & ex.Message)

                    End Try
                Next
            End If

        Catch ex As Exception
            ' Reached only for errors outside the per-entry try, such as a failure while
            ' enumerating the Hashtable values.
            Logger.WriteLog("Error in SaveWindowsLocationAndSize : " & ex.Message)
        End Try
    End Sub
#End Region




End Class
