Imports System.Data.SqlClient
Imports Infrastructure
Imports Utilities

''' <summary>
''' The user's settings as key/value rows in the UserSettings table of the user-specific
''' "UserScreenFields_Express" SQL Server database, or of the shared one for the settings that hold
''' for every user (OpenGlobalTable). The SQL Server twin of UserSettings: the same stored keys,
''' values stored as text and read back with the caller's default for a key never saved.
''' </summary>
Public Class UserSettingsSQL
    Inherits UserSettingsBase

    Private Const DATABASE_NAME As String = "UserScreenFields_Express"

#Region "Table Create/Open"
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim strCreateQuery As String
        Dim strCreateString(NUMBER_OF_COLUMNS) As String

        Try
            Dim strNames As String() = GetNames()

            strCreateString(enumColumns.KeyName) = strNames(enumColumns.KeyName) & " varchar(100)"
            strCreateString(enumColumns.KeyValue) = strNames(enumColumns.KeyValue) & " varchar(500)"

            strCreateQuery = LocalDbUtilitySQL.GetCreateQuery(TABLE_NAME, strCreateString, NUMBER_OF_COLUMNS)
            If strCreateQuery <> "" Then
                Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateQuery, DATABASE_NAME, TABLE_NAME)
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database and creates the table on first use. Returns False when no
    ''' connection was obtained or on any error.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_NAME, Application.StartupPath, "")
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, plngUserIdForConnection)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Opens the shared database and creates the table on first use.</summary>
    Public Shared Function OpenGlobalTable(ByRef pobjConnection As SqlConnection) As Boolean
        Try
            LocalDbUtilitySQL.OpenDatabase(pobjConnection, DATABASE_NAME, "")
            If pobjConnection IsNot Nothing Then
                If Not LocalDbUtilitySQL.DoesTableExist(TABLE_NAME, pobjConnection) Then
                    Return CreateTable(pobjConnection, 0)
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in UserSettingsSQL.OpenGlobalTable : " & ex.Message)
            Return False
        End Try
    End Function
#End Region

#Region "Read/Write"
    ''' <summary>
    ''' The stored text of the key, or pstrDefault when the key was never saved, the connection is
    ''' not open or the read fails.
    ''' </summary>
    Public Shared Function GetValueFromKey(ByRef pobjConnection As SqlConnection, ByVal pstrKey As String, ByVal pstrDefault As String) As String
        Return ReadValue(pobjConnection, pstrKey, pstrDefault, "UserSettingsSQL")
    End Function

    ''' <summary>
    ''' Stores the value as text under the key, replacing the earlier value. A connection that is
    ''' not open is opened first: the shared database for user 0, else the user's. Returns False
    ''' on any error, which is logged.
    ''' </summary>
    Public Shared Function SetValueForKey(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrKey As String, ByVal pstrValue As String) As Boolean
        If pobjConnection Is Nothing OrElse pobjConnection.State <> ConnectionState.Open Then
            If plngUserIdForConnection = 0 Then
                If Not OpenGlobalTable(pobjConnection) Then Return False
            ElseIf Not OpenTable(pobjConnection, plngUserIdForConnection) Then
                Return False
            End If
        End If
        Return WriteValue(pobjConnection, pstrKey, pstrValue, "UserSettingsSQL")
    End Function
#End Region

End Class
