''' <summary>
''' One user of the users file: ids, names and the pre-trade (OFS) codes. ToString is the text
''' the smart search lists show and match: "LoginId - FirstName LastName".
''' </summary>
<Serializable()> _
Public Class UserDetails
    Public Property UserId As String = ""
    Public Property LoginId As String = ""
    Public Property BackOfficeId As String = ""
    Public Property FirstName As String = ""
    Public Property LastName As String = ""
    Public Property ParticipantCode As String = ""
    Public Property OFSCATEGORY As String = ""
    Public Property OFSCPCODE As String = ""
    Public Property OFSCUSTODIANCODE As String = ""
    Public Property Is_InstitutionClient As Boolean

    Public Overrides Function ToString() As String
        Return LoginId & " - " & FirstName & " " & LastName
    End Function

    ''' <summary>The users-file SQL expression that gives the same text as ToString.</summary>
    Public Shared Function GetFormattedLoginDetailWhereClause() As String
        Return "(USLoginid & ' - ' & USFirstName & ' ' & USLastName)"
    End Function
End Class
