' A stand-in for the foreign-exchange indices SOAP web service (ReadAsianIndices, ReadUSIndices)
' that 015_ReadIndices calls, for runs and tests on this machine only. It listens on 127.0.0.1 and
' answers each call with the region's indices from indices.txt, one "Name|Value|Change|Percent"
' record per index, records joined by "~".
' Usage: IndicesService.exe [--port <n>] (default 8086)
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text

Namespace IndicesService

    Public Module Program

        Private Function ReadIndices(ByVal pstrRegion As String) As String
            Dim lobjRecords As New List(Of String)
            For Each lstrLine As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "indices.txt"))
                If lstrLine.StartsWith("#") OrElse lstrLine.Trim.Length = 0 Then Continue For
                Dim lstrFields() As String = lstrLine.Split("|"c)
                If String.Equals(lstrFields(0), pstrRegion, StringComparison.OrdinalIgnoreCase) Then
                    lobjRecords.Add(String.Join("|", lstrFields, 1, lstrFields.Length - 1))
                End If
            Next
            Return String.Join("~", lobjRecords)
        End Function

        Public Sub Main(ByVal args() As String)
            Dim lintPort As Integer = 8086
            For lintI As Integer = 0 To args.Length - 2
                If args(lintI) = "--port" Then lintPort = CInt(args(lintI + 1))
            Next
            Dim lobjListener As New HttpListener
            lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
            lobjListener.Start()
            Console.WriteLine("IndicesService listening on 127.0.0.1 port " & lintPort)
            While True
                Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                Try
                    Dim lstrBody As String
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream, Encoding.UTF8)
                        lstrBody = lobjReader.ReadToEnd()
                    End Using
                    Dim lstrAction As String = If(lobjContext.Request.Headers("SOAPAction"), "").Trim(""""c)
                    Dim lstrMethod As String = Nothing
                    For Each lstrEach As String In {"ReadAsianIndices", "ReadUSIndices"}
                        If lstrAction.EndsWith("/" & lstrEach) OrElse lstrBody.Contains("<" & lstrEach) Then lstrMethod = lstrEach
                    Next
                    Dim lstrReply As String
                    If lstrMethod Is Nothing Then
                        lobjContext.Response.StatusCode = 500
                        lstrReply = Envelope("<soap:Fault><faultcode>soap:Client</faultcode><faultstring>Unknown operation</faultstring></soap:Fault>")
                    Else
                        Dim lstrIndices As String = ReadIndices(If(lstrMethod = "ReadAsianIndices", "ASIAN", "US"))
                        lstrReply = Envelope("<" & lstrMethod & "Response xmlns=""http://www.marketdata.example/""><" & lstrMethod & "Result xsi:type=""xsd:string"">" &
                                             SecurityElement.Escape(lstrIndices) & "</" & lstrMethod & "Result></" & lstrMethod & "Response>")
                    End If
                    Dim lbytReply() As Byte = Encoding.UTF8.GetBytes(lstrReply)
                    lobjContext.Response.ContentType = "text/xml; charset=utf-8"
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                Finally
                    lobjContext.Response.Close()
                End Try
            End While
        End Sub

        Private Function Envelope(ByVal pstrBody As String) As String
            Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" " &
                   "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" & pstrBody & "</soap:Body></soap:Envelope>"
        End Function

    End Module

End Namespace
