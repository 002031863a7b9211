' Reads the key-mappable actions from the ACTIONMASTER table of an already open SQLite connection
' into an ActionMasterCollection, a plain list of ActionMaster rows. A null connection yields an
' empty collection, and read errors are logged rather than thrown.
Imports Finisar.SQLite
Imports Infrastructure

''' <summary>An action a key can be mapped to (ACTIONMASTER: ACTIONID, NAME).</summary>
Public Class ActionMaster
    Public Property ActionID As Integer
    Public Property Name As String = ""

    ''' <summary>Every action, in ACTIONID order; empty when the table cannot be read.</summary>
    Public Shared Function GetActions(ByVal pobjConnection As SQLiteConnection) As ActionMasterCollection
        Dim lobjActions As New ActionMasterCollection
        If pobjConnection Is Nothing Then Return lobjActions
        Try
            Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "SELECT ACTIONID, NAME FROM ACTIONMASTER ORDER BY ACTIONID"
                Using lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader
                    While lobjReader.Read
                        Dim lobjAction As New ActionMaster
                        lobjAction.ActionID = CInt(lobjReader("ACTIONID"))
                        ' A NULL NAME becomes "", and any other name loses its surrounding spaces,
                        ' so Name is never Nothing.
                        lobjAction.Name = If(IsDBNull(lobjReader("NAME")), "", CStr(lobjReader("NAME")).Trim)
                        lobjActions.Add(lobjAction)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' A failure partway through the read is only logged, so actions added before it stay
            ' in the returned list.
            Logger.WriteLog("Error in GetActions " & ex.Message)
        End Try
        Return lobjActions
    End Function
End Class

Public Class ActionMasterCollection
    Inherits List(Of ActionMaster)
End Class
