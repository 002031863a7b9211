' Stores, edits, lists and removes formula rows in the FormulaMaster table of a per-user SQLite
' database. Constructing the class opens that user's screen-fields database, while the shared
' methods take whichever connection the caller passes and use no instance state. The row state
' column does two jobs: it counts revisions, and it decides visibility, since only rows above zero
' are listed. Each SQL statement is built as text from column constants and helper functions.
' Failures come back as False or Nothing rather than as exceptions.
Option Explicit On
Option Strict Off

Imports Utilities.UtilitiesHelper
Imports Utilities.LocalDbUtility
Imports CommonDialog.XMLParameterDetails
Imports Infrastructure

Public Class FormulaLocal

    ''' <summary>
    ''' User id that chooses which user-specific database the constructor opens.
    ''' </summary>
    Private mlngUsId As Long
    ''' <summary>
    ''' Connection that the constructor opens and hands back to the caller through its ByRef
    ''' argument.
    ''' </summary>
    Private mobjUserScreenFieldsConn As Finisar.SQLite.SQLiteConnection

    Private APPLICATION_STARTUP_PATH As String
    Private lstrTemp() As String
    Private mobjUtilityLoginDetails As UtilityLoginDetails

    ''' <summary>
    ''' Keeps the id and the connection, then opens the screen-fields database for that user. No
    ''' exception leaves the constructor, so an object is built even when the open fails.
    ''' </summary>
    Public Sub New(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal plngUserIdForConnection As Long)
        mlngUsId = plngUserIdForConnection
        mobjUserScreenFieldsConn = pobjConnection
        mobjUtilityLoginDetails = UtilityLoginDetails.GETInstance

        Try

            ' Open Screen Fields Database
            OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUsId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)

            ' Because the parameter is ByRef, the caller's variable ends up pointing at the same
            ' connection this instance holds.
            pobjConnection = mobjUserScreenFieldsConn

        Catch ex As Exception

            ' The failure is only logged. The caller learns of it only if it checks the connection
            ' afterwards.
            Logger.WriteLog("Error in CreateTable : " & ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Updates one row found by its Id. The result is False when the connection or the data is
    ''' Nothing, because the function value is never assigned on that path. It is also False when
    ''' any step throws, including the row-state lookup.
    ''' </summary>
    Public Shared Function EditFormula(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal lobjFormulaData As MultiLegMW.FormulaData) As Boolean

        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lcmdSub As Finisar.SQLite.SQLiteCommand
            ' Both arrays are used from index 1 to 7 and index 0 stays empty. A column and its
            ' value must share the same index.
            Dim lstrColumns(7) As String
            Dim lstrQuery As String
            Dim lstrValues(7) As String

            Try

                lcmdSub = pobjConnection.CreateCommand

                lstrColumns(1) = Constants.Formula.f_Id
                lstrColumns(2) = Constants.Formula.f_UsBackOfficeid
                lstrColumns(3) = Constants.Formula.f_Name
                lstrColumns(4) = Constants.Formula.f_FormuLa
                lstrColumns(5) = Constants.Formula.f_NoofleGs
                lstrColumns(6) = Constants.Formula.f_LastUpdatedBy
                lstrColumns(7) = Constants.Formula.f_RowState

                lstrValues(1) = lobjFormulaData.Id
                lstrValues(3) = GetSQLStringValue(lobjFormulaData.FormulaName)
                lstrValues(4) = GetSQLStringValue(lobjFormulaData.Formula)
                lstrValues(5) = lobjFormulaData.NoOfLegs
                lstrValues(6) = ""
                lstrValues(2) = GetSQLStringValue(lobjFormulaData.BackOfficeId)
                ' Each edit raises the revision count by one. If the lookup fails, GetRowState
                ' raises and the edit returns False.
                lstrValues(7) = GetRowState(pobjConnection, lobjFormulaData.Id) + 1

                ' Text fields go through GetSQLStringValue, while Id, leg count and row state are
                ' placed as plain numbers. Example: a row at state 3 is written back with state 4.
                lstrQuery = GetUpdateQuery("FormulaMaster", lstrColumns, lstrValues, 1, 7, True)

                lcmdSub.CommandText = lstrQuery
                lcmdSub.ExecuteNonQuery()
                EditFormula = True

            Catch ex As Exception
                ' The command reference is dropped in Finally whether or not the update ran.
                EditFormula = False
            Finally
                lcmdSub = Nothing
            End Try

        End If

    End Function
    ''' <summary>
    ''' Removes the row outright instead of changing its row state, so the row disappears from
    ''' GetFormulas and from the MaxId count.
    ''' </summary>
    Public Shared Function DeleteFormula(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal lintFormulaId As Integer) As Boolean

        ' An Id of 0 or a missing connection skips the delete and returns False by default.
        If pobjConnection IsNot Nothing AndAlso lintFormulaId <> 0 Then

            Dim lcmdSub As Finisar.SQLite.SQLiteCommand

            Try

                Dim lstrQuery As String

                Try

                    lcmdSub = pobjConnection.CreateCommand

                    ' The Id is an Integer, so it is joined into the statement as a number.
                    lstrQuery = " DELETE FROM [FormulaMaster] WHERE " & Constants.Formula.f_Id & " = " & lintFormulaId & ";"

                    lcmdSub.CommandText = lstrQuery
                    lcmdSub.ExecuteNonQuery()
                    DeleteFormula = True

                Catch ex As Exception
                    DeleteFormula = False
                End Try

            Finally
                lcmdSub = Nothing
            End Try

        End If

    End Function
    ''' <summary>
    ''' Inserts a new row whose Id comes from MaxId. It returns False on a missing argument or on
    ''' any error.
    ''' </summary>
    Public Shared Function ADDFormula(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal lobjFormulaData As MultiLegMW.FormulaData) As Boolean

        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lcmdSub As Finisar.SQLite.SQLiteCommand
            Dim lstrColumns(8) As String
            Dim lstrQuery As String
            Dim lstrValues(8) As String


            Try

                lcmdSub = pobjConnection.CreateCommand

                lstrColumns(1) = Constants.Formula.f_Id
                lstrColumns(3) = Constants.Formula.f_Name
                lstrColumns(4) = Constants.Formula.f_FormuLa
                lstrColumns(5) = Constants.Formula.f_NoofleGs
                lstrColumns(6) = Constants.Formula.f_CreatedBy
                lstrColumns(7) = Constants.Formula.f_CreatedAt
                lstrColumns(2) = Constants.Formula.f_UsBackOfficeid
                lstrColumns(8) = Constants.Formula.f_RowState

                ' Example: if the highest Id is 7 the new row gets 8. On an empty table MaxId
                ' gives 0, so the first Id is 1.
                lstrValues(1) = MaxId(pobjConnection) + 1
                lstrValues(3) = GetSQLStringValue(lobjFormulaData.FormulaName)
                lstrValues(4) = GetSQLStringValue(lobjFormulaData.Formula)
                lstrValues(5) = lobjFormulaData.NoOfLegs
                lstrValues(6) = lobjFormulaData.CreatedBy
                ' The creation time is the local clock at the moment of the insert.
                lstrValues(7) = GetSQLDateValue(Date.Now)
                lstrValues(2) = GetSQLStringValue(lobjFormulaData.BackOfficeId)
                ' A new formula starts at revision 1, which passes the row state > 0 filter used
                ' by GetFormulas.
                lstrValues(8) = 1

                ' Eight columns filled at indexes 1 to 8 give eight values, matching the count
                ' passed here.
                lstrQuery = GetInsertQuery("FormulaMaster", lstrColumns, lstrValues, 8, True)

                lcmdSub.CommandText = lstrQuery
                lcmdSub.ExecuteNonQuery()
                ADDFormula = True

            Catch ex As Exception
                ADDFormula = False
            Finally
                lcmdSub = Nothing
            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns an ArrayList of FormulaData. The list is empty when no rows match, and Nothing when
    ''' the connection is Nothing or any read or cast fails.
    ''' </summary>
    Public Shared Function GetFormulas(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, Optional ByVal pstrBackOfficeId As String = "") As Collections.ArrayList

        If pobjConnection IsNot Nothing Then

            Dim lcmdSub As Finisar.SQLite.SQLiteCommand
            Dim lstrQuery As String
            Dim lrdrSQL As Finisar.SQLite.SQLiteDataReader = Nothing

            Dim llstFormulaData As Collections.ArrayList = Nothing


            Try
                lcmdSub = pobjConnection.CreateCommand
                ' With a back-office id, rows for that id and rows with an empty back-office id
                ' are both returned. Example: "BO1" matches rows holding 'BO1' and rows holding
                ' ''.
                If pstrBackOfficeId <> "" Then
                    lstrQuery = "SELECT * FROM FormulaMaster WHERE FMRowState > 0 AND ( " & Constants.Formula.f_UsBackOfficeid & " = " & GetSQLStringValue(pstrBackOfficeId) & " OR " & Constants.Formula.f_UsBackOfficeid & " = '' ) ;"
                Else
                    lstrQuery = "SELECT * FROM FormulaMaster WHERE FMRowState > 0 ;"
                End If

                lcmdSub.CommandText = lstrQuery

                lrdrSQL = lcmdSub.ExecuteReader

                If lrdrSQL IsNot Nothing Then
                    llstFormulaData = New Collections.ArrayList

                    Dim lobjFormulaData As MultiLegMW.FormulaData

                    Do While lrdrSQL.Read

                        lobjFormulaData = New MultiLegMW.FormulaData

                        ' A NULL in any of these columns makes the CInt or CStr cast throw. The
                        ' catch then ends the call with Nothing instead of a partial list.
                        lobjFormulaData.Id = CInt(lrdrSQL.Item(Constants.Formula.f_Id))
                        lobjFormulaData.BackOfficeId = CStr(lrdrSQL.Item(Constants.Formula.f_UsBackOfficeid))
                        lobjFormulaData.FormulaName = CStr(lrdrSQL.Item(Constants.Formula.f_Name))
                        lobjFormulaData.Formula = CStr(lrdrSQL.Item(Constants.Formula.f_FormuLa))
                        lobjFormulaData.NoOfLegs = CInt(lrdrSQL.Item(Constants.Formula.f_NoofleGs))
                        lobjFormulaData.CreatedBy = CInt(lrdrSQL.Item(Constants.Formula.f_CreatedBy))

                        llstFormulaData.Add(lobjFormulaData)

                    Loop

                End If

                ' The Finally block closes the reader before this value reaches the caller.
                Return llstFormulaData

            Catch ex As Exception

            Finally

                If lrdrSQL IsNot Nothing Then
                    lrdrSQL.Close()
                End If

                lrdrSQL = Nothing

            End Try

        End If

        ' Reached when the connection is Nothing or after the catch swallows an error.
        Return Nothing

    End Function

    ''' <summary>
    ''' Reads the row state of one formula for EditFormula. It returns 0 when the connection is
    ''' Nothing, since the function value is then never set.
    ''' </summary>
    Private Shared Function GetRowState(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection, ByVal pintFormulaId As Integer) As Integer

        If pobjConnection IsNot Nothing Then

            Dim lstrQuery As String = ""
            Dim lrdrSQL As Finisar.SQLite.SQLiteDataReader = Nothing
            Dim lcmdSub As Finisar.SQLite.SQLiteCommand

            Try

                Try

                    lcmdSub = pobjConnection.CreateCommand
                    ' For Id 0 no query text is built, and the command runs with an empty string.
                    If pintFormulaId <> 0 Then
                        lstrQuery = "Select " & Constants.Formula.f_RowState & " from FormulaMaster where " & Constants.Formula.f_Id & " = " & pintFormulaId & ";"
                    End If

                    lcmdSub.CommandText = lstrQuery

                    lrdrSQL = lcmdSub.ExecuteReader

                    If lrdrSQL IsNot Nothing Then
                        ' Only the first row is read, which holds the value for that Id.
                        lrdrSQL.Read()
                        GetRowState = CInt(lrdrSQL.Item(0))
                    Else
                        Exit Function
                    End If

                Catch ex As Exception
                    ' A failed lookup or read is raised to the caller.
                    Throw
                End Try
            Finally

                If lrdrSQL IsNot Nothing Then
                    lrdrSQL.Close()
                End If
                lrdrSQL = Nothing
                lcmdSub = Nothing

            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns the highest Id, or 0 when there is none or the query fails.
    ''' </summary>
    Private Shared Function MaxId(ByRef pobjConnection As Finisar.SQLite.SQLiteConnection) As Integer
        Dim lrdrSQL As Finisar.SQLite.SQLiteDataReader = Nothing
        Dim lcmdSub As Finisar.SQLite.SQLiteCommand
        Dim lstrQuery As String

        Try

            Try

                lcmdSub = pobjConnection.CreateCommand
                ' Every row counts, whatever its row state, so the new Id is one above the highest
                ' Id in the table. Example: Ids 3 and 7 give 8.
                lstrQuery = "Select  MAX(" & Constants.Formula.f_Id & ") from FormulaMaster;"
                lcmdSub.CommandText = lstrQuery

                lrdrSQL = lcmdSub.ExecuteReader

                If lrdrSQL IsNot Nothing Then
                    lrdrSQL.Read()
                    ' MAX returns NULL on an empty table. CInt of that NULL throws, and the catch
                    ' turns it into 0.
                    MaxId = CInt(lrdrSQL.Item(0))
                Else
                    Exit Function
                End If

            Catch ex As Exception
                ' A Nothing connection also lands here, since CreateCommand is called without a
                ' check.
                MaxId = 0
            End Try
        Finally
            If lrdrSQL IsNot Nothing Then
                lrdrSQL.Close()
            End If
            lrdrSQL = Nothing
            lcmdSub = Nothing
        End Try

    End Function
End Class
