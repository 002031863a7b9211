' Holds one screen row of the FORMMASTER table and loads every row from either a SQLite or a SQL
' Server connection. Both GetFormMasters overloads run the same SELECT_FORMS statement. Each
' passes a row's three raw column values to ReadForm, which turns nulls into empty text, then adds
' the result to a FormMasterCollection keyed by name. A read error is logged, and the collection
' keeps the forms read before the failure. The reader is closed in Finally whether the loop
' finished or not.
Imports Finisar.SQLite
Imports Infrastructure
Imports System.Data.SqlClient

''' <summary>
''' One screen of the FormMaster table (Id, Name, Description), to which colour rules are tied by
''' FormId. Shown in lists by its description.
''' </summary>
Public Class FormMaster
    Private mintId As Integer
    Private mstrName As String
    Private mstrDescription As String

    Public Property Id() As Integer
        Get
            Return mintId
        End Get
        Set(ByVal Value As Integer)
            mintId = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mstrDescription
        End Get
        Set(ByVal Value As String)
            mstrDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Falls back to the name when the description is missing or all spaces. For example,
    ''' Description "  " with Name "Orders" shows "Orders".
    ''' </summary>
    Public Overrides Function ToString() As String
        If mstrDescription Is Nothing OrElse mstrDescription.Trim = "" Then Return mstrName
        Return mstrDescription
    End Function

    Private Const SELECT_FORMS As String = "SELECT ID, NAME, DESCRIPTION FROM FORMMASTER"

    ''' <summary>Every screen of the FormMaster table, keyed by name. Errors are logged and give the rows read so far.</summary>
    Public Shared Function GetFormMasters(ByVal pobjConnection As SQLiteConnection) As FormMasterCollection
        Dim objCollection As New FormMasterCollection()
        ' A missing connection gives an empty collection without touching the database.
        If pobjConnection Is Nothing Then Return objCollection
        Dim objReader As SQLiteDataReader = Nothing
        Try
            Dim objCommand As SQLiteCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = SELECT_FORMS
            objReader = objCommand.ExecuteReader()
            Do While objReader.Read
                ' The raw column values go to ReadForm. A null ID makes CInt throw, which ends the
                ' loop in the Catch, and the rows already added are kept.
                objCollection.Add(ReadForm(objReader("ID"), objReader("NAME"), objReader("DESCRIPTION")))
            Loop
        Catch objException As Exception
            Logger.WriteLog("Error in GetFormMasters " + objException.Message)
        Finally
            ' objReader is still Nothing when CreateCommand or ExecuteReader failed, so the reader
            ' is closed only if one was opened.
            If objReader IsNot Nothing Then objReader.Close()
        End Try
        Return objCollection
    End Function

    ''' <summary>
    ''' Mirrors the SQLite overload for a SqlConnection; only the command and reader types and the
    ''' log text differ.
    ''' </summary>
    Public Shared Function GetFormMasters(ByVal pobjConnection As SqlConnection) As FormMasterCollection
        Dim objCollection As New FormMasterCollection()
        If pobjConnection Is Nothing Then Return objCollection
        Dim objReader As SqlDataReader = Nothing
        Try
            Dim objCommand As SqlCommand = pobjConnection.CreateCommand()
            objCommand.CommandText = SELECT_FORMS
            objReader = objCommand.ExecuteReader()
            Do While objReader.Read
                objCollection.Add(ReadForm(objReader("ID"), objReader("NAME"), objReader("DESCRIPTION")))
            Loop
        Catch objException As Exception
            Logger.WriteLog("Error in SQL GetFormMasters " + objException.Message)
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try
        Return objCollection
    End Function

    ''' <summary>
    ''' Takes Object so both reader kinds can share it. A DBNull name becomes "", so the
    ''' collection's key is never null.
    ''' </summary>
    Private Shared Function ReadForm(ByVal pobjId As Object, ByVal pobjName As Object, ByVal pobjDescription As Object) As FormMaster
        Dim objForm As New FormMaster()
        objForm.Id = CInt(pobjId)
        objForm.Name = If(IsDBNull(pobjName), "", CStr(pobjName))
        objForm.Description = If(IsDBNull(pobjDescription), "", CStr(pobjDescription))
        Return objForm
    End Function
End Class

''' <summary>The screens of the FormMaster table, keyed by form name.</summary>
Public Class FormMasterCollection
    Inherits Hashtable

    ''' <summary>A name already present keeps its first entry.</summary>
    Public Overloads Sub Add(ByVal pobjFormMaster As FormMaster)
        ' A duplicate name is skipped instead of replacing the entry or throwing, so the first row
        ' read for a name wins. For example, two rows named "Orders" with IDs 3 and 7 keep ID 3.
        If Not MyBase.ContainsKey(pobjFormMaster.Name) Then MyBase.Add(pobjFormMaster.Name, pobjFormMaster)
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal pstrFormName As String) As FormMaster
        Get
            ' The Hashtable indexer returns Nothing for an unknown key, so an unknown form name
            ' gives Nothing rather than an exception.
            Return CType(MyBase.Item(pstrFormName), FormMaster)
        End Get
    End Property
End Class
