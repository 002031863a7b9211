Imports Finisar.SQLite

''' <summary>
''' A screen of the key-map database's FORMMASTER table: the colour configuration's FormMaster (one
''' screen class for both), loaded into the key maps' own collection, which finds a form by name
''' or by ID.
''' </summary>
Public Class FormMaster
    Inherits MyColorConfiguration.FormMaster

    ''' <summary>Every form of the table; empty when the table cannot be read.</summary>
    Public Shared Function GetForms(ByVal pobjConnection As SQLiteConnection) As FormMasterCollection
        Dim lobjForms As New FormMasterCollection
        For Each lobjRead As MyColorConfiguration.FormMaster In MyColorConfiguration.FormMaster.GetFormMasters(pobjConnection).Values
            Dim lobjForm As New FormMaster
            lobjForm.Id = lobjRead.Id
            lobjForm.Name = lobjRead.Name
            lobjForm.Description = lobjRead.Description
            lobjForms.Add(lobjForm.Name, lobjForm)
        Next
        Return lobjForms
    End Function
End Class
