Namespace UtilitiesHelper

    ''' <summary>
    ''' The signed-in user's session, one for the program: ids, type, login key and the sub-users
    ''' and institutional clients the user may act for. The login fills it and every screen reads it.
    ''' </summary>
    <Serializable()> _
    Public Class UtilityLoginDetails
        Private Shared mobjInstance As UtilityLoginDetails

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property GETInstance() As UtilityLoginDetails
            Get
                If mobjInstance Is Nothing Then
                    mobjInstance = New UtilityLoginDetails()
                End If
                Return mobjInstance
            End Get
        End Property

        Public Property UserId As Long
        Public Property UserLoginId As String = ""
        Public Property UserBackOfficeId As String = ""
        ''' <summary>One of the UserBean.USER_TYPE_* values.</summary>
        Public Property UserType As String = ""
        Public Property LoginKey As String = ""
        Public Property LoginKeyValue As String = ""
        Public Property DefaultMWID As String = ""
        Public Property MTMAdmin As String = ""
        Public Property HasSubUsers As Boolean
        Public Property NumberOfSubUsers As Integer
        Public Property SubUserIds As String()
        Public Property SubUserLoginIds As String()
        Public Property SubUserBackOfficeIds As String()
        Public Property SubUserDetailsForSmartSearch As UserDetails()
        Public Property InstitutionalClients As UserDetails()
        ''' <summary>True when the user may act for institutional clients, so order entry offers INSTITUTION.</summary>
        Public ReadOnly Property InstitutionalClient As Boolean
            Get
                Return InstitutionalClients IsNot Nothing AndAlso InstitutionalClients.Length > 0
            End Get
        End Property
        Public Property DMA_Brokers As String()
    End Class

End Namespace
