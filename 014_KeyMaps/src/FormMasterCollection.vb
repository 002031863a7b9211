' Stores FormMaster objects in a Hashtable keyed by each form's Name, and finds them either by
' that name or by a linear search on their ID. Removal uses the ID search to find the entry and
' then deletes it by its Name key.
Option Explicit On
Option Strict On

Public Class FormMasterCollection
   Inherits Hashtable
#Region ""
   Public Sub Add(ByVal pstrFormName As String, ByVal pobjFormMaster As FormMaster)
     ' When the form's name is already a key, the call does nothing instead of throwing.
     If Not MyBase.Contains(pobjFormMaster.Name) Then
       MyBase.Add(pobjFormMaster.Name, pobjFormMaster)
     End If
   End Sub
   Public Sub Remove(ByVal pstrFormName As Integer)
     ' Because the argument is an Integer, Me(...) uses the ID indexer; an unknown ID removes
     ' nothing.
     If Me(pstrFormName) IsNot Nothing Then
       MyBase.Remove(Me(pstrFormName).Name)
     End If
   End Sub
   Public Overloads Function Contains(ByVal pstrFormName As String) As Boolean
     Contains = False
     If MyBase.ContainsKey(pstrFormName) Then Contains = True
   End Function
   Public Default ReadOnly Property FormMaster(ByVal pstrFormName As String) As FormMaster
     Get
       ' An absent name yields Nothing instead of raising an error.
       If MyBase.Contains(pstrFormName) Then
         FormMaster = CType(MyBase.Item(pstrFormName), FormMaster)
       Else
         FormMaster = Nothing
       End If
     End Get
   End Property
   Public Default ReadOnly Property FormMaster(ByVal pintFormID As Integer) As FormMaster
     Get
       If MyBase.Count > 0 Then
         Dim objDictionaryEntry As DictionaryEntry
         Dim objFormMaster As FormMaster
         Dim enumFormMaster As IEnumerator = MyBase.GetEnumerator
         ' Values are visited in hashtable order, so if IDs repeat, which match is returned is not
         ' fixed; an unmatched ID returns Nothing after the full scan.
         While enumFormMaster.MoveNext
           objDictionaryEntry = CType(enumFormMaster.Current, DictionaryEntry)
           objFormMaster = CType(objDictionaryEntry.Value, FormMaster)
           If objFormMaster.ID = pintFormID Then
             Return objFormMaster
           End If
         End While
         Return Nothing
       Else
         Return Nothing
       End If
     End Get
   End Property
#End Region
End Class
