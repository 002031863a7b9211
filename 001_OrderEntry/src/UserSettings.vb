Imports Finisar.SQLite
Imports Infrastructure
Imports Utilities

''' <summary>
''' The user's settings as key/value rows in the UserSettings table of the user-specific
''' UserScreenFields database, or of the shared one in the program's folder for the settings that
''' hold for every user (OpenGlobalTable). The key names (UserSettingsBase) are the stored keys. Values are
''' stored as text and read back with the caller's default for a key that was never saved.
''' </summary>
Public Class UserSettings
    Inherits UserSettingsBase

#Region "Table Create/Open"
    Private Shared Function CreateTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim arrstrColumns(NUMBER_OF_COLUMNS) As String
        Dim strCreateQuery As String

        Try
            Dim arrstrNames() As String = GetNames()

            arrstrColumns(enumColumns.KeyName) = arrstrNames(enumColumns.KeyName) & " varchar(100)"
            arrstrColumns(enumColumns.KeyValue) = arrstrNames(enumColumns.KeyValue) & " varchar(500)"

            strCreateQuery = LocalDbUtility.GetCreateQuery(TABLE_NAME, arrstrColumns, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, Constants.General.DATABASE_USER_SCREEN_FIELDS, TABLE_NAME)
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.CreateTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database and creates the table on first use. Returns False when no
    ''' connection was obtained or on any error.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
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
            Logger.WriteLog("Error in UserSettings.OpenTable : " & exp.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the shared database in the program's folder, whose settings hold for every user, and
    ''' creates the table on first use.
    ''' </summary>
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As SQLiteConnection) As Boolean
        Try
            LocalDbUtility.OpenDatabase(pobjConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS)
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtility.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    ' The connection is open, so no user database is opened for the create.
                    Return CreateTable(pobjConnection, 0)
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch exp As Exception
            Logger.WriteLog("Error in UserSettings.OpenGlobalTable : " & exp.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Read/Write"
    ''' <summary>
    ''' The stored text of the key, or pstrDefault when the key was never saved, the connection is
    ''' not open or the read fails.
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SQLiteConnection, ByVal pstrKey As String, ByVal pstrDefault As String) As String
        Return ReadValue(pobjConnection, pstrKey, pstrDefault, "UserSettings")
    End Function

    ''' <summary>
    ''' Stores the value as text under the key, replacing the earlier value. A connection that is
    ''' not open is opened first: the shared database for user 0, else the user's. Returns False
    ''' on any error, which is logged.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then
            If plngUserIdForConnection = 0 Then
                If Not OpenGlobalTable(pobjConnection) Then Return False
            ElseIf Not OpenTable(pobjConnection, plngUserIdForConnection) Then
                Return False
            End If
        End If
        Return WriteValue(pobjConnection, pstrKey, pstrValue, "UserSettings")
    End Function
#End Region

End Class
