Imports Finisar.SQLite
Imports System
Imports System.Collections
Imports KeyMaps

Public Class MenuDataAccess

    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used; only the user-id constructor opens
    ''' it.
    ''' </summary>
    Private mobjKeyMapConn As SQLiteConnection

    '''<summary>
    '''In privious version of FTW user had ability to change short key mappings from the screen itself. From
    '''4.3 version onwards it is not there. Now configuration is done form Preferences form only. So now this
    '''method work is only to get a collection of all shortkeys. This will be used for user followup later on.
    '''</summary>
    Private mobjMenuArrayList As New ArrayList
    ''' <summary>
    ''' Maps menu Id to KeyCode. The same instance is returned by AssignShortCuts, so callers hold a
    ''' live reference.
    ''' </summary>
    Private mobjMenuColl As New Hashtable

    '''<summary>
    '''Default Constructor, Initializes only connection objects. KeyMap Database is not populated.
    '''</summary>
    '''<remarks></remarks>
    '***********************************************************************
    Public Sub New()
    End Sub


    '''<summary>
    '''Constructor to initialize database and open connection. keymap is specified through Having
    '''User Id.
    '''</summary>
    '''<param name="plngUserId">Used to select required keymap.</param>
    '''<remarks></remarks>
    '***********************************************************************
    Public Sub New(ByVal plngUserId As Long)
        ' The key map is copied for this user before the user-specific key-map database is opened.
        KeyMaps.KeyMapController.CopyKeyMapToNumericalFolder(plngUserId, gstrMyTitle)
        LocalDbUtility.OpenUserSpecificDatabase(mobjKeyMapConn, plngUserId, Constants.General.DATABASE_KEYMAP, False)
    End Sub

    '''<summary>
    '''This Method will be used to populate Menu Hashtable with all menu items and their short
    '''key mappings as stored in database. This collection can be used for user tracking.
    '''</summary>
    Public Function AssignShortCuts() As Hashtable
        Try
            ' Cleared because the same table is reused across calls; a caller's earlier result is
            ' emptied and refilled too.
            mobjMenuColl.Clear()
            Using pobjSQLiteCommand As SQLiteCommand = mobjKeyMapConn.CreateCommand()
            pobjSQLiteCommand.CommandType = CommandType.Text

            pobjSQLiteCommand.Connection = mobjKeyMapConn
            'Get the data of all Menu Steps
            pobjSQLiteCommand.CommandText = "SELECT MYMenuItem.*, ifnull(FormKeyMappings.Keydata,0) As KeyData,keyCode FROM " _
                    & "MYMenuItem left outer join FormKeyMappings on ID=Menuid where keydata <> 0 " _
                    & "order by parentId, displayorder, FormId"
            'Get the data into Reader
            Using pobjSQLiteDataReader As SQLiteDataReader = pobjSQLiteCommand.ExecuteReader
            'While data is returned
            While pobjSQLiteDataReader.Read
                ' Rows with a null or empty Id are skipped because Id is the table key.
                If Not String.IsNullOrEmpty(pobjSQLiteDataReader("Id").ToString) Then
                    ' Rows arrive ordered by parentId, displayorder, FormId, so the first mapping
                    ' per Id wins and later duplicates are dropped.
                    If Not mobjMenuColl.ContainsKey(pobjSQLiteDataReader("Id")) Then
                        mobjMenuColl.Add(pobjSQLiteDataReader("Id"), pobjSQLiteDataReader("KeyCode"))
                    End If
                End If
            End While
            End Using
            End Using
            Return mobjMenuColl
        Catch ex As Exception
            ' Any failure returns what was collected so far, possibly nothing, instead of raising.
            Return mobjMenuColl
        End Try
    End Function

End Class
