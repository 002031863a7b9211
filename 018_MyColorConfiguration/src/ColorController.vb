' Loads a user's color settings and the list of forms from a screen-fields database, then answers
' lookups by form name and passes edits, adds and deletes on to ColorInfo. The IsLDB flag picks
' the backend: a shared SQLite connection or a shared SqlConnection. Each connection is opened
' only while its shared field is still Nothing and the user id is positive, and later instances
' reuse it. The constructor fills both collections, so the lookups by form name only read this
' cached data. On the SQL path, one shared StateChange handler reopens the connection when it
' closes.
Imports System.Windows
Imports System.Data.SqlClient
Imports Utilities
Imports Infrastructure
Imports Finisar.SQLite
Imports Constants
Imports System.Data
Public Class ColorController

    'The user of these classes must instantiate them with the normal New command.


    Private mlngUserId As Long
    ''' <summary>
    ''' This is shared, so a later constructor call with an empty path keeps the value set by an
    ''' earlier instance.
    ''' </summary>
    Private Shared mstrAppPath As String = ""
    ''' <summary>
    ''' The connection fields are shared by every instance, so opening, closing or replacing one
    ''' affects all controllers in the process.
    ''' </summary>
    Private Shared mobjConnection As SQLiteConnection
    Private Shared mobjSQLConnection As SqlConnection
    ''' <summary>
    ''' The handler is kept so it can be detached before a new one is attached, leaving only the
    ''' most recent instance's handler registered.
    ''' </summary>
    Private Shared mobjStateHandler As StateChangeEventHandler

    Private mobjColorInfoCollection As ColorInfoCollection
    Private mobjFormMasterCollection As FormMasterCollection
    Private mblnIS_LDB As Boolean
    Public Sub New(ByVal plngUserId As Long, Optional ByVal pstrAppPath As String = "", Optional ByVal IsLDB As Boolean = False)
        mlngUserId = plngUserId
        If pstrAppPath.Length > 0 Then mstrAppPath = pstrAppPath
        mblnIS_LDB = IsLDB

        If Not mblnIS_LDB Then
            ' With a user id of zero or less, no connection is opened, and GetInfo below runs
            ' against a connection that is Nothing.
            If mobjConnection Is Nothing AndAlso mlngUserId > 0 Then
                LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserId, General.DATABASE_USER_SCREEN_FIELDS, False)
            End If
        Else
            If mobjSQLConnection Is Nothing AndAlso mlngUserId > 0 Then
                LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", CStr(False), "")
            ElseIf Not mobjSQLConnection Is Nothing AndAlso mobjSQLConnection.State <> ConnectionState.Open Then
                mobjSQLConnection.Open()
            End If
            If Not mobjSQLConnection Is Nothing Then
                ' The old handler is removed first, so repeated construction does not stack
                ' duplicate handlers on the shared connection.
                If Not mobjStateHandler Is Nothing Then RemoveHandler mobjSQLConnection.StateChange, mobjStateHandler
                mobjStateHandler = AddressOf Connection_StateChanged
                AddHandler mobjSQLConnection.StateChange, mobjStateHandler
            End If
        End If

        GetInfo()

    End Sub

    ''' <summary>
    ''' This handler runs on every state change but acts only when the connection is Nothing or
    ''' Closed. The Open call raises StateChange again with state Open, which does nothing.
    ''' </summary>
    Private Sub Connection_StateChanged(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
        If mobjSQLConnection Is Nothing Then
            LocalDbUtilitySQL.OpenUserSpecificDatabase(mobjSQLConnection, mlngUserId, "UserScreenFields_Express", CStr(False), "")
        ElseIf mobjSQLConnection.State = ConnectionState.Closed Then
            mobjSQLConnection.Open()
        End If
    End Sub

    Public Property ColorInfoCollection() As ColorInfoCollection
        Get
            Return mobjColorInfoCollection
        End Get
        Set(ByVal pobjColorInfoCollection As ColorInfoCollection)
            mobjColorInfoCollection = pobjColorInfoCollection
        End Set
    End Property

    Public Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
        Set(ByVal pobjFormMasterCollection As FormMasterCollection)
            mobjFormMasterCollection = pobjFormMasterCollection
        End Set
    End Property


    ''' <summary>
    ''' The whole cached collection is saved, then reloaded from the store so the cache matches what
    ''' was written. On failure the unsaved cache is kept and False is returned.
    ''' </summary>
    Public Function EditInfo() As Boolean

        If Not mblnIS_LDB Then
            If ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection) Then
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
                Return True
            End If
        Else
            If ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection) Then
                mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
                Return True
            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' Saves a single entry without refreshing the cached collection.
    ''' </summary>
    Public Function EditInfo(ByVal pobjColorInfo As ColorInfo) As Boolean

        If Not mblnIS_LDB Then
            Return ColorInfo.EditInfo(mobjConnection, pobjColorInfo)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, pobjColorInfo)
        End If

    End Function

    Public Function DeleteInfo(ByVal pobjColorInfo As ColorInfo) As Boolean
        Dim DelInfo As Boolean
        If Not mblnIS_LDB Then
            DelInfo = ColorInfo.DeleteInfo(mobjConnection, pobjColorInfo)
        Else
            DelInfo = ColorInfo.DeleteInfo(mobjSQLConnection, pobjColorInfo)
        End If

        Return DelInfo

    End Function

    ''' <summary>
    ''' The new entry and the cached collection are both passed to ColorInfo.AddInfo, and its result
    ''' is returned.
    ''' </summary>
    Public Function AddInfo(ByVal pobjColorInfo As ColorInfo, ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        Dim addedColorInfo As Boolean
        If Not mblnIS_LDB Then
            addedColorInfo = ColorInfo.AddInfo(mobjConnection, pobjColorInfo, mobjColorInfoCollection)
        Else
            addedColorInfo = ColorInfo.AddInfo(mobjSQLConnection, pobjColorInfo, mobjColorInfoCollection)
        End If

        Return addedColorInfo

    End Function

    ''' <summary>
    ''' Returns Nothing if either cache is not loaded, the name is unknown, or the id is not
    ''' positive. For example, a form whose master Id is 5 yields
    ''' mobjColorInfoCollection.GetInfo(5).
    ''' </summary>
    Public Function GetInfo(ByVal pstrFormName As String) As ColorInfoCollection

        Dim lngFormId As Integer


        If Not mobjColorInfoCollection Is Nothing Then
            If Not mobjFormMasterCollection Is Nothing Then
                If mobjFormMasterCollection.ContainsKey(pstrFormName) Then
                    lngFormId = mobjFormMasterCollection.Item(pstrFormName).Id
                Else
                    lngFormId = 0
                End If
                If lngFormId > 0 Then
                    Return mobjColorInfoCollection.GetInfo(lngFormId)
                End If
            End If
        End If
        Return Nothing

    End Function

    ''' <summary>
    ''' Returns 0 when the name is missing or either cache is Nothing, even though only the form
    ''' master collection supplies the id.
    ''' </summary>
    Public Function GetFormID_FromFormName(ByVal pstrFormName As String) As Integer

        Dim lintFormID As Integer
        If Not mobjColorInfoCollection Is Nothing Then
            If Not mobjFormMasterCollection Is Nothing Then
                If mobjFormMasterCollection.ContainsKey(pstrFormName) Then
                    lintFormID = mobjFormMasterCollection.Item(pstrFormName).Id
                Else
                    lintFormID = 0
                End If
            End If
        End If
        Return lintFormID

    End Function

    ''' <summary>
    ''' Called by the constructor to fill both caches from whichever connection the backend flag
    ''' selects.
    ''' </summary>
    Private Sub GetInfo()

        If Not mblnIS_LDB Then
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjConnection)
        Else
            mobjColorInfoCollection = ColorInfo.GetColorInfo(mobjSQLConnection)
            mobjFormMasterCollection = FormMaster.GetFormMasters(mobjSQLConnection)
        End If

    End Sub
    ''' <summary>
    ''' Like EditInfo, this returns the store result, but unlike it does not reload the collection.
    ''' </summary>
    Public Function SaveInfo() As Boolean

        If Not mblnIS_LDB Then
            Return ColorInfo.EditInfo(mobjConnection, mobjColorInfoCollection)
        Else
            Return ColorInfo.EditInfo(mobjSQLConnection, mobjColorInfoCollection)

        End If

    End Function

End Class
