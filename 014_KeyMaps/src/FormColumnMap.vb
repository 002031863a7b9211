Imports Finisar.SQLite
Imports Infrastructure

''' <summary>
''' The column of a form's list that holds a value the program knows by a common name
''' (FORMCOLUMNMAP: FORMID, COMMONCOLUMNNAME, ACTUALCOLUMNNAME); the screens ask for
''' KeyMapConstants names and read ActualColumnName from the list.
''' </summary>
Public Class FormColumnMap
    Public Property FormId As Integer
    Public Property CommonColumnName As String = ""
    Public Property ActualColumnName As String = ""

    ''' <summary>The column maps of one form, or of every form when pintFormId is 0; empty when the table cannot be read.</summary>
    Public Shared Function GetFormColumnMap(ByVal pobjConnection As SQLiteConnection, ByVal pintFormId As Integer) As FormColumnMapCollection
        Dim lobjMaps As New FormColumnMapCollection
        If pobjConnection Is Nothing Then Return lobjMaps
        Try
            Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "SELECT FORMID, COMMONCOLUMNNAME, ACTUALCOLUMNNAME FROM FORMCOLUMNMAP WHERE (@FormId = 0 OR FORMID = @FormId)"
                FormKeyMapping.AddParameter(lobjCommand, "@FormId", pintFormId)
                Using lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader
                    While lobjReader.Read
                        Dim lobjMap As New FormColumnMap
                        lobjMap.FormId = CInt(lobjReader("FORMID"))
                        lobjMap.CommonColumnName = CStr(lobjReader("COMMONCOLUMNNAME")).Trim
                        lobjMap.ActualColumnName = CStr(lobjReader("ACTUALCOLUMNNAME")).Trim
                        lobjMaps.Add(lobjMap)
                    End While
                End Using
            End Using
        Catch ex As Exception
            Logger.WriteLog("Error in GetFormColumnMap " & ex.Message)
        End Try
        Return lobjMaps
    End Function
End Class

Public Class FormColumnMapCollection
    Inherits List(Of FormColumnMap)
End Class
