' Builds form-encoded HTTP requests, sends them and returns the reply text. Callers set the public
' fields (Protocol, Server, Servlet, proxy, time-out) and the pairs through setValues. They then
' call send, which blocks, or sendThread, which runs send on a background thread and reports
' through one of the two events. send and UploadFile both build the request with CreateRequest and
' read the reply with ReadResponse. They log the request before sending and the reply after
' reading it, under the same id, so a request that throws stays in Request with no entry in
' Response. ServerCurrent and the two logs are shared by every instance and thread.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

''' <summary>
''' The HTTP transport every server request goes through: a POST of name/value pairs to
''' Protocol &amp; Server &amp; "/" &amp; Servlet, answered with the text the RecordHelper splits.
''' Each request and its response are kept in the shared Request and Response logs.
''' </summary>
Public Class HTTPHelper

    ''' <summary>
    ''' The handler shapes for sendThread; pstrKey receives OrderNumberForCancel so a handler can
    ''' tell which order a reply concerns.
    ''' </summary>
    Public Delegate Sub ResponseReturned(ByVal pstrResponse As String)
    Public Delegate Sub ResponseReturnedForOrder(ByVal pstrResponse As String, ByVal pstrKey As String)

    Public Event OnHTTPResponseCompleted As ResponseReturned
    Public Event OnHTTPOrderResponseCompleted As ResponseReturnedForOrder

    ''' <summary>The server (host[:port][/context]) that the last request went to.</summary>
    Public Shared ServerCurrent As String = ""
    ''' <summary>
    ''' Shared by all instances; each log locks its own collection, so several sendThread workers
    ''' can add to them at the same time.
    ''' </summary>
    Public Shared Request As New RequestLog
    Public Shared Response As New ResponseLog

    ''' <summary>
    ''' Parallel lists: the value at index i belongs to the name at index i, and setValues keeps
    ''' both the same length.
    ''' </summary>
    Private mstrNames As New List(Of String)
    Private mstrValues As New List(Of String)

    Public Protocol As String = "http://"
    Public Server As String = ""
    Public Servlet As String = ""
    ''' <summary>
    ''' CreateRequest upper-cases it; empty or Nothing falls back to POST.
    ''' </summary>
    Public Method As String = "Post"
    ''' <summary>Time-out in milliseconds; zero or less keeps the framework's default.</summary>
    Public TimeOut As Integer = 0
    Public ProxyServer As String
    ''' <summary>
    ''' CreateRequest parses it with CInt, so when set it must hold a whole number; empty builds the
    ''' proxy from ProxyServer alone.
    ''' </summary>
    Public ProxyPort As String
    Public ProxyUserId As String
    Public ProxyUserPassword As String
    ''' <summary>Asks the server for a gzip/deflate-compressed reply.</summary>
    Public CompressData As Boolean
    ''' <summary>
    ''' Copied to the request's ServicePoint, which the framework shares among requests to the same
    ''' host, so it affects those too.
    ''' </summary>
    Public IsExpect100Continue As Boolean
    ''' <summary>
    ''' Passed back as pstrKey by SendAndRaise, and only when isOrderBook is set.
    ''' </summary>
    Public OrderNumberForCancel As String = ""
    Public isOrderBook As Boolean

    ''' <summary>
    ''' pstrNames decides the count: missing trailing values become "" and extra values are dropped.
    ''' A Nothing name stays in the list, but GetBody skips it.
    ''' </summary>
    Public Sub setValues(ByVal pstrNames() As String, ByVal pstrValues() As String)
        mstrNames.Clear()
        mstrValues.Clear()
        For lintI As Integer = 0 To pstrNames.Length - 1
            mstrNames.Add(pstrNames(lintI))
            mstrValues.Add(If(lintI < pstrValues.Length, pstrValues(lintI), ""))
        Next
    End Sub

    ''' <summary>
    ''' Each entry's value is a string array (or a single value); every non-Nothing element is sent
    ''' as one pair under the entry's name.
    ''' </summary>
    Public Sub setValues(ByVal pobjParameters As Hashtable)
        mstrNames.Clear()
        mstrValues.Clear()
        ' A Hashtable has no set order, so the pairs may go out in any order. An entry "id"
        ' holding {"a", Nothing, "b"} sends the two pairs id=a and id=b.
        For Each lobjEntry As DictionaryEntry In pobjParameters
            If TypeOf lobjEntry.Value Is Array Then
                For Each lobjValue As Object In CType(lobjEntry.Value, Array)
                    If lobjValue IsNot Nothing Then
                        mstrNames.Add(CStr(lobjEntry.Key))
                        mstrValues.Add(CStr(lobjValue))
                    End If
                Next
            Else
                mstrNames.Add(CStr(lobjEntry.Key))
                mstrValues.Add(If(lobjEntry.Value Is Nothing, "", CStr(lobjEntry.Value)))
            End If
        Next
    End Sub

    ''' <summary>The first server of a comma-separated list.</summary>
    Private Function GetServer() As String
        ' Example: " srv1:8080/app/ , srv2" gives "srv1:8080/app"; Nothing gives "".
        Dim lstrServer As String = If(Server, "").Trim
        If lstrServer.IndexOf(",") >= 0 Then lstrServer = lstrServer.Split(","c)(0).Trim
        Return lstrServer.TrimEnd("/"c)
    End Function

    Private Function GetUrl(ByVal pstrServlet As String) As String
        Return If(Protocol, "http://") & GetServer() & "/" & If(pstrServlet, "").TrimStart("/"c)
    End Function

    Private Function GetBody() As String
        Dim lobjBody As New StringBuilder
        For lintI As Integer = 0 To mstrNames.Count - 1
            ' Pairs with an empty or Nothing name are left out, which drops slots that were never
            ' named. Name and value are both percent-escaped, so the name "a b" with the value
            ' "c&d" becomes a%20b=c%26d.
            If Not String.IsNullOrEmpty(mstrNames(lintI)) Then
                If lobjBody.Length > 0 Then lobjBody.Append("&")
                lobjBody.Append(Uri.EscapeDataString(mstrNames(lintI))).Append("=").Append(Uri.EscapeDataString(If(mstrValues(lintI), "")))
            End If
        Next
        Return lobjBody.ToString
    End Function

    Private Function CreateRequest(ByVal pstrUrl As String) As HttpWebRequest
        Dim lobjRequest As HttpWebRequest = CType(WebRequest.Create(pstrUrl), HttpWebRequest)
        lobjRequest.Method = If(String.IsNullOrEmpty(Method), "POST", Method.ToUpper)
        ' The connect/response time-out and the stream read/write time-out take the same value.
        If TimeOut > 0 Then
            lobjRequest.Timeout = TimeOut
            lobjRequest.ReadWriteTimeout = TimeOut
        End If
        lobjRequest.ServicePoint.Expect100Continue = IsExpect100Continue
        If Not String.IsNullOrEmpty(ProxyServer) Then
            Dim lobjProxy As WebProxy
            If String.IsNullOrEmpty(ProxyPort) Then
                lobjProxy = New WebProxy(ProxyServer)
            Else
                lobjProxy = New WebProxy(ProxyServer, CInt(ProxyPort))
            End If
            If Not String.IsNullOrEmpty(ProxyUserId) Then
                lobjProxy.Credentials = New NetworkCredential(ProxyUserId, ProxyUserPassword)
            End If
            lobjRequest.Proxy = lobjProxy
        End If
        ' The framework then asks for gzip/deflate and inflates the stream before ReadResponse
        ' decodes it as UTF-8.
        If CompressData Then
            lobjRequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
        End If
        Return lobjRequest
    End Function

    Private Shared Function ReadResponse(ByVal pobjRequest As HttpWebRequest) As String
        ' GetResponse throws a WebException for an error status, so such replies are never logged.
        ' The Using blocks close the response so the connection is released.
        Using lobjResponse As HttpWebResponse = CType(pobjRequest.GetResponse(), HttpWebResponse)
            Using lobjReader As New StreamReader(lobjResponse.GetResponseStream(), Encoding.UTF8)
                Return lobjReader.ReadToEnd()
            End Using
        End Using
    End Function

    ''' <summary>Sends the request and returns the server's reply text; failures throw.</summary>
    Public Function send() As String
        Dim lstrUrl As String = GetUrl(Servlet)
        ' Set before sending, so when several threads send it holds the server of whichever
        ' request set it last.
        ServerCurrent = GetServer()
        ' Logged before sending so the reply can be stored under the same id. MyRequest copies the
        ' lists, so a later setValues does not alter the log.
        Dim lintRequestId As Integer = Request.Add(New MyRequest(Servlet, lstrUrl, ServerCurrent, "send", mstrNames, mstrValues))
        Dim lobjRequest As HttpWebRequest = CreateRequest(lstrUrl)
        Dim lbytBody() As Byte = Encoding.UTF8.GetBytes(GetBody())
        lobjRequest.ContentType = "application/x-www-form-urlencoded"
        ' ContentLength must be set before GetRequestStream. The body is written in one piece and
        ' the stream is closed before the reply is read.
        lobjRequest.ContentLength = lbytBody.Length
        Using lobjStream As Stream = lobjRequest.GetRequestStream()
            lobjStream.Write(lbytBody, 0, lbytBody.Length)
        End Using
        Dim lstrResult As String = ReadResponse(lobjRequest)
        Response.Add(lintRequestId, New MyResponse(lstrResult))
        Return lstrResult
    End Function

    ''' <summary>
    ''' Sends on a background thread. The reply (or "1|error|0") is raised through
    ''' OnHTTPOrderResponseCompleted with OrderNumberForCancel when isOrderBook is set, else through
    ''' OnHTTPResponseCompleted.
    ''' </summary>
    Public Sub sendThread()
        ' A background thread does not keep the process alive, so a request still in flight is
        ' abandoned when the program exits.
        Dim lobjThread As New Thread(AddressOf SendAndRaise)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    Private Sub SendAndRaise()
        Dim lstrResult As String
        Try
            lstrResult = send()
        Catch ex As Exception
            ' Errors take the same code|message|rows form as a status record, with code 1 and row
            ' count 0, so a handler can split either one with RecordHelper.
            If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                lstrResult = "1|Connection with Server broken|0"
            Else
                lstrResult = "1|" & ex.Message & "|0"
            End If
        End Try
        ' Only one event is raised per request; a handler on the other event is not called.
        If isOrderBook Then
            RaiseEvent OnHTTPOrderResponseCompleted(lstrResult, OrderNumberForCancel)
        Else
            RaiseEvent OnHTTPResponseCompleted(lstrResult)
        End If
    End Sub

    ''' <summary>
    ''' Posts pstrFile as multipart/form-data to pstrServlet together with the given fields and
    ''' returns the server's reply.
    ''' </summary>
    Public Function UploadFile(ByVal pstrFile As String, ByVal pstrServlet As String, ByVal pobjFields As NameValueCollection) As String
        Dim lstrUrl As String = GetUrl(pstrServlet)
        ServerCurrent = GetServer()
        ' The logged pairs are those given to setValues, not pobjFields, which go only into the
        ' multipart body.
        Dim lintRequestId As Integer = Request.Add(New MyRequest(pstrServlet, lstrUrl, ServerCurrent, "UploadFile", mstrNames, mstrValues))
        ' The current tick count in hex makes it unlikely that the boundary text also appears
        ' inside the file's bytes.
        Dim lstrBoundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
        Dim lobjRequest As HttpWebRequest = CreateRequest(lstrUrl)
        lobjRequest.Method = "POST"
        lobjRequest.ContentType = "multipart/form-data; boundary=" & lstrBoundary
        Using lobjBody As New MemoryStream
            Dim lobjHead As New StringBuilder
            If pobjFields IsNot Nothing Then
                For Each lstrKey As String In pobjFields.AllKeys
                    If Not String.IsNullOrEmpty(lstrKey) Then
                        lobjHead.Append("--").Append(lstrBoundary).Append(vbCrLf)
                        lobjHead.Append("Content-Disposition: form-data; name=""").Append(lstrKey).Append("""").Append(vbCrLf).Append(vbCrLf)
                        lobjHead.Append(pobjFields(lstrKey)).Append(vbCrLf)
                    End If
                Next
            End If
            lobjHead.Append("--").Append(lstrBoundary).Append(vbCrLf)
            lobjHead.Append("Content-Disposition: form-data; name=""file""; filename=""").Append(Path.GetFileName(pstrFile)).Append("""").Append(vbCrLf)
            lobjHead.Append("Content-Type: application/octet-stream").Append(vbCrLf).Append(vbCrLf)
            Dim lbytHead() As Byte = Encoding.UTF8.GetBytes(lobjHead.ToString)
            lobjBody.Write(lbytHead, 0, lbytHead.Length)
            ' The whole file is read into memory so the full body length is known before the
            ' request stream opens.
            Dim lbytFile() As Byte = File.ReadAllBytes(pstrFile)
            lobjBody.Write(lbytFile, 0, lbytFile.Length)
            Dim lbytTail() As Byte = Encoding.UTF8.GetBytes(vbCrLf & "--" & lstrBoundary & "--" & vbCrLf)
            lobjBody.Write(lbytTail, 0, lbytTail.Length)
            ' Covers the field parts, the file part's header, the file bytes and the closing
            ' boundary.
            lobjRequest.ContentLength = lobjBody.Length
            Using lobjStream As Stream = lobjRequest.GetRequestStream()
                lobjBody.WriteTo(lobjStream)
            End Using
        End Using
        Dim lstrResult As String = ReadResponse(lobjRequest)
        Response.Add(lintRequestId, New MyResponse(lstrResult))
        Return lstrResult
    End Function

    ''' <summary>Sends the request and returns the certificate the server presented (Nothing over http).</summary>
    Public Function GetCertificate() As System.Security.Cryptography.X509Certificates.X509Certificate
        ' Sends the same body as send but logs nothing. The certificate is read from the
        ' ServicePoint after the reply, once the TLS handshake has taken place.
        Dim lobjRequest As HttpWebRequest = CreateRequest(GetUrl(Servlet))
        Dim lbytBody() As Byte = Encoding.UTF8.GetBytes(GetBody())
        lobjRequest.ContentType = "application/x-www-form-urlencoded"
        lobjRequest.ContentLength = lbytBody.Length
        Using lobjStream As Stream = lobjRequest.GetRequestStream()
            lobjStream.Write(lbytBody, 0, lbytBody.Length)
        End Using
        ReadResponse(lobjRequest)
        Return lobjRequest.ServicePoint.Certificate
    End Function

    ''' <summary>Writes every logged request with its response to RequestResponse.txt in the program's folder.</summary>
    Public Shared Function WriteToTextFile() As Boolean
        Try
            ' False overwrites any existing file instead of appending.
            Using lobjWriter As New StreamWriter(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RequestResponse.txt"), False)
                ' Keys come in id order because RequestLog keeps a SortedList. A request with no
                ' reply prints only its request lines.
                For Each lintId As Integer In Request.GetAllKeys()
                    Dim lobjRequest As MyRequest = Request(lintId)
                    lobjWriter.WriteLine(lobjRequest.TimeOfRequest.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjRequest.URL)
                    For lintI As Integer = 0 To lobjRequest.ParameterNames.Count - 1
                        lobjWriter.WriteLine("  " & lobjRequest.ParameterNames(lintI) & ":" & lobjRequest.ParameterValues(lintI))
                    Next
                    Dim lobjResponse As MyResponse = Response(lintId)
                    If lobjResponse IsNot Nothing Then
                        lobjWriter.WriteLine(lobjResponse.TimeOfResponse.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & lobjResponse.ResultString)
                    End If
                Next
            End Using
            Return True
        Catch ex As Exception
            ' An I/O failure is reported only through the False result.
            Return False
        End Try
    End Function

End Class
