' Formats certificate data for display: bytes as spaced two-digit hex, a name/value hashtable as
' one "name = value" line per entry, and date strings in fixed formats. The methods are shared and
' keep no state, so they can be called in any order.
Imports System.Text

Public Class CertificateHelper
    Public Shared Function GetBytesString(ByVal pBytes As Byte()) As String
        If pBytes IsNot Nothing Then
            Infrastructure.Logger.WriteLog(CType(pBytes.Length, String))
        End If

        Dim sbBytes As New StringBuilder(If(pBytes Is Nothing, 0, pBytes.Length))

        If pBytes IsNot Nothing AndAlso pBytes.Length > 0 Then
            For i As Integer = 0 To pBytes.Length - 1
                ' Every byte becomes two uppercase hex digits plus a space, so {0, 10, 255} gives
                ' "00 0A FF " with a trailing space; Nothing or an empty array gives an empty
                ' string.
                If pBytes(i).ToString.Equals("0") Then
                    sbBytes.Append("00 ")
                Else
                    If Hex(pBytes(i)).ToString.Trim.Length = 1 Then
                        sbBytes.Append("0").Append(Hex(pBytes(i))).Append(" ")
                    Else
                        sbBytes.Append(Hex(pBytes(i))).Append(" ")
                    End If
                End If
            Next
        End If


        Return sbBytes.ToString
    End Function

    Public Shared Function GetComapanyDetails(ByVal pHash As Hashtable) As String
        Dim sbDetails As New StringBuilder


        Dim strToken As String

        ' Lines come out in the hashtable's enumeration order, which need not match insertion
        ' order.
        For Each strToken In pHash.Keys
            sbDetails.Append(strToken).Append(" = ").Append(pHash.Item(strToken)).Append(vbNewLine)
        Next

        Return sbDetails.ToString

    End Function

    Public Shared Function GetDate(ByVal pDate As String) As String
        ' Date.Parse uses the current culture and throws on text it cannot read.
        Return Date.Parse(pDate).ToString("dd MMM yyyy HH:mm:ss")
    End Function

    Public Shared Function GetShortDate(ByVal pDate As String) As String
        Return Date.Parse(pDate).ToString("dd MMM yyyy")
    End Function
End Class
