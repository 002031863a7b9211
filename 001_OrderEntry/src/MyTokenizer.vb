''' <summary>
''' Parses a comma-separated list of NAME=value pairs, such as a certificate subject, into a
''' hashtable keyed by the uppercased name. PlaceHolders holds the key names to look up in that
''' table.
''' </summary>
Public Class MyTokenizer
    Public Shared Function GetTokens(ByVal pstrValue As String) As Hashtable
        Dim htValues As New Hashtable
        Dim strTokens As String
        Dim aryToken As String()

        For Each strTokens In pstrValue.Split(",".ToCharArray)
            ' Tokens without "=" are skipped, the first entry for a key wins, and "CN=A=B" keeps
            ' only "A" as the value.
            aryToken = strTokens.Trim.Split("=".ToCharArray)
            If aryToken.Length >= 2 Then
                If Not htValues.Contains(aryToken(0).ToString.ToUpper) Then
                    htValues.Add(aryToken(0).ToString.ToUpper, aryToken(1).ToString)
                End If
            End If
        Next

        Return htValues
    End Function

    Public Class PlaceHolders
        Public Shared CommonName As String = "CN"
        Public Shared OrganizationUnit As String = "OU"
        Public Shared OrganizationName As String = "O"
        Public Shared LocalityName As String = "L"
        Public Shared StateName As String = "S"
        Public Shared Country As String = "C"
    End Class
End Class
