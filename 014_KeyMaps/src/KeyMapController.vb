Imports Finisar.SQLite
Imports Infrastructure
Imports System.IO
Imports System.Windows.Forms
''' <summary>
''' Controller for the Key Mappings
''' </summary>
Public Class KeyMapController

#Region "Member Variables "
    ''' <summary>
    ''' User Id for which this controller is created
    ''' </summary>
    Private mlngUserID As Long
    ''' <summary>
    ''' Connection variable
    ''' </summary>
    Private mobjConnection As SQLiteConnection

    Private mobjFormMasterCollection As FormMasterCollection
    Private mobjActionMasterCollection As ActionMasterCollection
    Private mobjFormKeyMappingCollection As FormKeyMappingCollection
    Private mobjFormColumnMapCollection As FormColumnMapCollection

    Private mobjFormHash As Hashtable
    Private mobjFormColumnHash As Hashtable

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Parametrised Constructor
    ''' </summary>
    Public Sub New(ByVal plngUserID As Int64, ByVal pstrApplicationName As String)
        mlngUserID = plngUserID
        ' The template copy has to run before the database is opened, so a first-time user gets a
        ' per-user KeyMap.db to open.
        CopyKeyMapToNumericalFolder(plngUserID, pstrApplicationName)

        LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserID, "KeyMap", False)


        GetInfo()
    End Sub
    ''' <summary>
    ''' If KeyMap.db is not exist than put it by taking it into application startup path
    ''' Accoding to User ID
    ''' </summary>
    Public Shared Sub CopyKeyMapToNumericalFolder(plngUserID As Int64, pstrApplicationName As String)

        If Not (Directory.Exists(Application.StartupPath + "\" + CStr(plngUserID))) Then
            Directory.CreateDirectory(Application.StartupPath + "\" + CStr(plngUserID))
        End If

        ' An existing per-user file is never overwritten, so key assignments the user already
        ' saved survive later starts.
        If Not (File.Exists(Application.StartupPath + "\" + CStr(plngUserID) + "\KeyMap.db")) Then
            ' The match is case-insensitive: any application name containing "ONWEB" copies
            ' KeyMap1.db, every other name copies KeyMap2.db.
            If pstrApplicationName.ToUpper.Contains("ONWEB") Then
                File.Copy(Application.StartupPath + "\KeyMap" + CStr(1) + ".db", Application.StartupPath + "\" + CStr(plngUserID) + "\KeyMap.db")
            Else
                File.Copy(Application.StartupPath + "\KeyMap" + CStr(2) + ".db", Application.StartupPath + "\" + CStr(plngUserID) + "\KeyMap.db")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Get the Database Information here
    ''' </summary>
    Private Sub GetInfo()
        ' The hash tables are built from these collections, so the loads must stay ahead of the
        ' two hash builders.
        mobjFormMasterCollection = FormMaster.GetForms(mobjConnection)
        mobjActionMasterCollection = ActionMaster.GetActions(mobjConnection)
        mobjFormKeyMappingCollection = FormKeyMapping.GetFormKeyMapping(mobjConnection, 0, False)
        mobjFormColumnMapCollection = FormColumnMap.GetFormColumnMap(mobjConnection, 0)
        mobjFormHash = GetFormsHashTable()
        mobjFormColumnHash = GetFormColumnHashTable()
    End Sub



    ''' <summary>
    ''' Getting the Hashtable Of Form and KeyMap for that particular From
    ''' </summary>
    Private Function GetFormsHashTable() As Hashtable
        Dim objFormHash As Hashtable
        Dim objFKHash As Hashtable
        objFormHash = New Hashtable()
        For Each objFormMaster As FormMaster In mobjFormMasterCollection.Values

            objFKHash = New Hashtable()
            For Each objActionMaster As ActionMaster In mobjActionMasterCollection
                For Each objFormKeyMapping As FormKeyMapping In mobjFormKeyMappingCollection

                    ' Actions are walked in the outer loop, so when one key is assigned twice on a
                    ' form, the first action in action order wins. The Contains check also stops
                    ' Hashtable.Add from throwing on the duplicate key.
                    If objFormKeyMapping.FormID = objFormMaster.ID AndAlso objFormKeyMapping.ActionCode = objActionMaster.ActionID _
                    AndAlso Not objFKHash.Contains(objFormKeyMapping.KeyData) Then
                        objFKHash.Add(objFormKeyMapping.KeyData, objActionMaster)
                    End If
                Next
            Next
            ' Forms are keyed by name exactly as stored, not upper-cased, and Add throws if two
            ' forms share a name.
            objFormHash.Add(objFormMaster.Name, objFKHash)
        Next
        Return objFormHash
    End Function

    Private Function GetFormColumnHashTable() As Hashtable
        Dim objFormColumnMapHash As Hashtable
        objFormColumnMapHash = New Hashtable()
        Dim objFormColumnIDHash As Hashtable
        Dim objFormMaster As FormMaster
        For Each objFormColumnMap As FormColumnMap In mobjFormColumnMapCollection
            objFormMaster = mobjFormMasterCollection(Integer.Parse(objFormColumnMap.FormId.ToString))
            ' The Hashtable indexer returns Nothing for a missing key, so the first column seen
            ' for a form creates that form's inner table.
            objFormColumnIDHash = objFormColumnMapHash(objFormMaster.Name.ToUpper)
            If (objFormColumnIDHash Is Nothing) Then
                objFormColumnIDHash = New Hashtable
                objFormColumnMapHash.Add(objFormMaster.Name.ToUpper, objFormColumnIDHash)
            End If
            ' Column names are upper-cased, so two columns on one form that differ only in case
            ' make Add throw.
            objFormColumnIDHash.Add(objFormColumnMap.CommonColumnName.ToUpper, objFormColumnMap)
        Next
        Return objFormColumnMapHash
    End Function

#End Region

#Region "Properites"
    ''' <summary>
    ''' Form Master Collection For all the Forms entered into the database
    ''' </summary>
    Public ReadOnly Property FormMasterCollection() As FormMasterCollection
        Get
            Return mobjFormMasterCollection
        End Get
    End Property

    ''' <summary>
    ''' Action Master Collection 
    ''' </summary>
    Public ReadOnly Property ActionMasterCollection() As ActionMasterCollection
        Get
            Return mobjActionMasterCollection
        End Get
    End Property

    ''' <summary>
    ''' Key Mapping for the all forms
    ''' </summary>
    Public ReadOnly Property FormKeyMappingCollection() As FormKeyMappingCollection
        Get
            Return mobjFormKeyMappingCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnMapCollection() As FormColumnMapCollection
        Get
            Return mobjFormColumnMapCollection
        End Get
    End Property

    Public ReadOnly Property FormColumnHash() As Hashtable
        Get
            Return mobjFormColumnHash
        End Get
    End Property

    Public ReadOnly Property FormHash() As Hashtable
        Get
            Return mobjFormHash
        End Get
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Save The From Key Detail
    ''' </summary>
    Public Sub SaveFormKeyMapping(ByVal pobjFormKeyMapping As FormKeyMapping)
        ' A FormID of zero or less is ignored without error, and nothing is saved.
        If pobjFormKeyMapping.FormID > 0 Then
            FormKeyMapping.EditFormKeyMapping(mobjConnection, pobjFormKeyMapping)
        End If
    End Sub

    ''' <summary>
    ''' Getting Form And Key With Intgre Format :
    ''' Note:
    ''' Please do not try to pass the View every next time
    ''' Pass only ActiveView MDI Parent
    ''' </summary>
    ''' <returns>FormKeyMapping object</returns>
    ''' <remarks>please pass the class name of the Form</remarks>
    Public Function GetFormKeyCombination(ByVal pstrFormName As String, ByVal pintKeyData As Integer) As FormKeyMapping

        For Each objFormMaster As FormMaster In mobjFormMasterCollection.Values
            ' Only the passed name is trimmed. The comparison ignores case.
            If objFormMaster.Name.ToString.ToUpper = pstrFormName.Trim.ToUpper() Then

                ' The first mapping in collection order is returned. This can differ from the
                ' action FormHash holds for the same key.
                For Each objFKMapping As FormKeyMapping In FormKeyMappingCollection
                    If objFKMapping.FormID = objFormMaster.ID AndAlso objFKMapping.KeyData = pintKeyData Then
                        Return objFKMapping
                    End If

                Next
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Closing the connection coming for the database
    ''' Normal call for closing database
    ''' </summary>
    Public Sub CloseAllDatabases()

        Try
            mobjConnection.Close()
        Catch ex As Exception
            ' A failed close is logged and not rethrown, so callers are not interrupted by it.
            Logger.WriteLog("Error while closing Connection in KeyMapController.")
        End Try

    End Sub


#End Region


End Class
