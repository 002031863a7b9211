Namespace UtilitiesHelper

    ''' <summary>
    ''' How the program reaches its server, one for the program: the server address, the proxy and
    ''' the two name/value pairs every request carries (the login key and the thick-client mark).
    ''' </summary>
    <Serializable()> _
    Public Class UtilityConnParameters
        Private Shared mobjInstance As UtilityConnParameters

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As UtilityConnParameters
            If mobjInstance Is Nothing Then
                mobjInstance = New UtilityConnParameters()
            End If
            Return mobjInstance
        End Function

        Public Property SERVER As String = ""
        Public Property PROXYSERVER As String = ""
        Public Property PROXYPORT As String = ""
        Public Property PROXYUSER As String = ""
        Public Property PROXYPASSWORD As String = ""
        Public Property UserSecureHTTP As Boolean
        Public Property UserId As Long
        Public Property LoginKeyName As String = ""
        Public Property LoginKeyValue As String = ""
        Public Property ThickClientParameter As String = ""
        Public Property ThickClientValue As String = ""
    End Class

End Namespace
