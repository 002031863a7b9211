' Keeps shared utility objects, an SQLite connection and retry and batch defaults, and prepares a
' DRP_Table in a user's transaction database. OpenDRP_Table opens the connection when needed and,
' if DRP_Table is missing but MarginPositions exists, calls MarginPosition.DropTable and then
' CreateDRP_Table to build the new table.
Imports System.Data.SqlClient
Imports Infrastructure

Module modGlobal
    Public gobjLDBUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS

    Public gobjLDBUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Public gobjLDBUtilityLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Public gobjLDBUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    Public gobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
    Public gintDeltaMaxTries As Integer = 5
    Public gintDeltaBatchSize As Integer = 1000
    ''' <summary>
    ''' The connection is ByRef, so a connection opened here goes back to the caller for reuse. The
    ''' result is False only when table creation fails or an exception occurs; skipping the check or
    ''' failing to open the connection still returns True.
    ''' </summary>
    Function OpenDRP_Table(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, ByVal pblnCheckTable As Boolean) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                If pobjConnection IsNot Nothing Then
                    ' The drop and create happen only in one case: DRP_Table is absent and
                    ' MarginPositions is present. If both tables are absent, nothing is created.
                    If Utilities.LocalDbUtilitySQL.DoesTableExist("DRP_Table", pobjConnection) = False Then
                        If Utilities.LocalDbUtilitySQL.DoesTableExist("MarginPositions", pobjConnection) = True Then
                            MarginPosition.DropTable(pobjConnection, plngUserIdForConnection)
                            Return CreateDRP_Table(pobjConnection, plngUserIdForConnection)
                        Else
                            Return True
                        End If
                    Else
                        Return True
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            ' Exceptions are logged and turned into False, so callers see no exception.
            Logger.WriteLog("Error in OpenDRP_Table : " & ex.Message)
            Return False
        End Try
    End Function
    Function CreateDRP_Table(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Dim strCreateStmt As String

            strCreateStmt = "CREATE TABLE DRP_Table ( TABLENAME  varchar(100))"
            If strCreateStmt <> "" Then
                ' The table name is passed separately from the CREATE statement, and this call's
                ' result becomes the function's result.
                Return Utilities.LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateStmt, Constants.General.DATABASE_TRANSACTION, "DRP_Table")
            Else
                Return False
            End If

        Catch ex As Exception
            Logger.WriteLog("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function
End Module
