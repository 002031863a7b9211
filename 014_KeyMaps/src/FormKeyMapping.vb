' Reads and writes the key assigned to each action of each form, kept in the FORMKEYMAPPINGS table
' of a SQLite database. GetFormKeyMapping selects the rows of one form, or of all forms, into a
' FormKeyMappingCollection. EditFormKeyMapping stores one mapping by updating its row, and inserts
' the row when the update matched none. Both commands get their values through AddParameter;
' AddParameters calls it once per column, so the UPDATE and the INSERT share the same four named
' parameters. Errors are logged, not thrown: a failed read returns the rows collected so far, and
' a failed write returns False.
Imports Finisar.SQLite
Imports Infrastructure

''' <summary>
''' A key assigned to an action on a form (FORMKEYMAPPINGS: FORMID, ACTIONCODE, KEYCODE, KeyData).
''' KeyData is the Keys value with its modifiers; KEYCODE is its text with keys separated by commas
''' ("Ctrl,F1").
''' </summary>
Public Class FormKeyMapping
    Public Property FormID As Integer
    Public Property ActionCode As Integer
    Public Property KeyData As Integer
    Public Property KeyCode As String = ""

    ''' <summary>
    ''' The mappings of one form, or of every form when pintFormId is 0. pblnOnlyMapped leaves out
    ''' actions with no key (KeyData 0). Empty when the table cannot be read.
    ''' </summary>
    Public Shared Function GetFormKeyMapping(ByVal pobjConnection As SQLiteConnection, ByVal pintFormId As Integer, ByVal pblnOnlyMapped As Boolean) As FormKeyMappingCollection
        Dim lobjMappings As New FormKeyMappingCollection
        ' A missing connection gives an empty collection, the same result as a read that fails at
        ' once.
        If pobjConnection Is Nothing Then Return lobjMappings
        Try
            Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand
                ' "@FormId = 0" matches every row, so one statement serves both a single form and
                ' all forms. The ORDER BY keeps each form's actions together in action order.
                lobjCommand.CommandText = "SELECT FORMID, ACTIONCODE, KEYCODE, KeyData FROM FORMKEYMAPPINGS WHERE (@FormId = 0 OR FORMID = @FormId) ORDER BY FORMID, ACTIONCODE"
                FormKeyMapping.AddParameter(lobjCommand, "@FormId", pintFormId)
                Using lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader
                    While lobjReader.Read
                        Dim lobjMapping As New FormKeyMapping
                        lobjMapping.FormID = CInt(lobjReader("FORMID"))
                        lobjMapping.ActionCode = CInt(lobjReader("ACTIONCODE"))
                        ' A null KEYCODE reads as "" and a null KeyData reads as 0, so the filter
                        ' below treats a null key as an unmapped action.
                        lobjMapping.KeyCode = If(IsDBNull(lobjReader("KEYCODE")), "", CStr(lobjReader("KEYCODE")))
                        lobjMapping.KeyData = If(IsDBNull(lobjReader("KeyData")), 0, CInt(lobjReader("KeyData")))
                        ' The filter runs after the row is read, not in SQL. For example, a form
                        ' with action 1 (KeyData 112) and action 2 (KeyData null) gives only
                        ' action 1 when pblnOnlyMapped is set.
                        If pblnOnlyMapped AndAlso lobjMapping.KeyData = 0 Then Continue While
                        lobjMappings.Add(lobjMapping)
                    End While
                End Using
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in GetFormKeyMapping " & ex.Message)
        End Try
        Return lobjMappings
    End Function

    ''' <summary>Stores the key of the form's action, adding the row when the action had none. False on error.</summary>
    Public Shared Function EditFormKeyMapping(ByVal pobjConnection As SQLiteConnection, ByVal pobjMapping As FormKeyMapping) As Boolean
        Try
            Dim lintUpdated As Integer
            Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand
                ' Only the key columns change; FormID and ActionCode pick out the row.
                lobjCommand.CommandText = "UPDATE FORMKEYMAPPINGS SET KEYCODE = @KeyCode, KeyData = @KeyData WHERE FORMID = @FormId AND ACTIONCODE = @ActionCode"
                AddParameters(lobjCommand, pobjMapping)
                lintUpdated = lobjCommand.ExecuteNonQuery
            End Using
            ' ExecuteNonQuery returns the number of rows changed. A result of 0 means the action
            ' had no row yet, so a row is inserted with the same four values.
            If lintUpdated = 0 Then
                Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand
                    lobjCommand.CommandText = "INSERT INTO FORMKEYMAPPINGS (FORMID, ACTIONCODE, KEYCODE, KeyData) VALUES (@FormId, @ActionCode, @KeyCode, @KeyData)"
                    AddParameters(lobjCommand, pobjMapping)
                    lobjCommand.ExecuteNonQuery()
                End Using
            End If
            ' Reached once the update changed a row or the insert ran without throwing.
            Return True
        Catch ex As Exception
            Logger.WriteLog("Error in EditFormKeyMapping " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The parameter comes from the command's own DbParameter factory, and its name must match the
    ''' @ name used in the command text.
    ''' </summary>
    Friend Shared Sub AddParameter(ByVal pobjCommand As SQLiteCommand, ByVal pstrName As String, ByVal pobjValue As Object)
        Dim lobjParameter As Data.Common.DbParameter = pobjCommand.CreateParameter
        lobjParameter.ParameterName = pstrName
        lobjParameter.Value = pobjValue
        pobjCommand.Parameters.Add(lobjParameter)
    End Sub

    ''' <summary>
    ''' Binding by name lets one helper serve both statements, even though the names appear in a
    ''' different order in each text.
    ''' </summary>
    Private Shared Sub AddParameters(ByVal pobjCommand As SQLiteCommand, ByVal pobjMapping As FormKeyMapping)
        FormKeyMapping.AddParameter(pobjCommand, "@FormId", pobjMapping.FormID)
        FormKeyMapping.AddParameter(pobjCommand, "@ActionCode", pobjMapping.ActionCode)
        FormKeyMapping.AddParameter(pobjCommand, "@KeyCode", pobjMapping.KeyCode)
        FormKeyMapping.AddParameter(pobjCommand, "@KeyData", pobjMapping.KeyData)
    End Sub
End Class

Public Class FormKeyMappingCollection
    Inherits List(Of FormKeyMapping)
End Class
