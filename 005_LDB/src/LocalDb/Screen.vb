Imports Finisar.SQLite

Namespace LocalDb
    ''' <summary>
    ''' The screen-field definitions of one screen, as LDB names them (LDB.LocalDb.Screen): the
    ''' InheritedList screen class under this name, so LDB.LocalDb.Screen.ScreenField is its field.
    ''' </summary>
    Public Class Screen
        Inherits InheritedList.LocalDb.Screen

        Public Sub New(ByVal plngUsId As Long, ByVal pintScreenId As Integer, ByRef pobjScreensConn As SQLiteConnection, ByRef pobjUserScreenFieldConn As SQLiteConnection)
            MyBase.New(plngUsId, pintScreenId, pobjScreensConn, pobjUserScreenFieldConn)
        End Sub
    End Class
End Namespace
