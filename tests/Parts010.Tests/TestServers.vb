Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms

''' <summary>Local servers and window helpers the tests share.</summary>
Public Module TestServers
    ''' <summary>
    ''' Binding to port 0 makes the system assign an unused port. The listener reads the number back
    ''' and releases the port, so the caller can bind it again.
    ''' </summary>
    Public Function FreePort() As Integer
        Dim lobjProbe As New TcpListener(IPAddress.Loopback, 0)
        lobjProbe.Start()
        Dim lintPort As Integer = CType(lobjProbe.LocalEndpoint, IPEndPoint).Port
        lobjProbe.Stop()
        Return lintPort
    End Function

    ''' <summary>The first control of type T under the parent (with the given text, when one is given).</summary>
    Public Function Find(Of T As Control)(ByVal pobjParent As Control, Optional ByVal pstrText As String = Nothing) As T
        ' Searches depth-first: each child is tested, then its whole subtree, before the next
        ' sibling. The parent itself is never tested, and Nothing comes back when no descendant
        ' matches.
        For Each lobjChild As Control In pobjParent.Controls
            If TypeOf lobjChild Is T AndAlso (pstrText Is Nothing OrElse lobjChild.Text = pstrText) Then Return DirectCast(lobjChild, T)
            Dim lobjFound As T = Find(Of T)(lobjChild, pstrText)
            If lobjFound IsNot Nothing Then Return lobjFound
        Next
        Return Nothing
    End Function

    ''' <summary>Serves the given files under http://127.0.0.1:port/files/; anything else is 404.</summary>
    Public Class FileServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener
        Private ReadOnly mobjFiles As Dictionary(Of String, Byte())
        ''' <summary>
        ''' Location has no trailing slash, so a file named "a.txt" is fetched as Location &amp;
        ''' "/a.txt".
        ''' </summary>
        Public ReadOnly Location As String

        Public Sub New(ByVal pobjFiles As Dictionary(Of String, Byte()))
            mobjFiles = pobjFiles
            Dim lintPort As Integer = FreePort()
            Location = "http://127.0.0.1:" & lintPort & "/files"
            ' The prefix covers the whole port root, so every path reaches Serve, and anything
            ' outside /files/ gets the 404 built below.
            mobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
            mobjListener.Start()
            Dim lobjThread As New Threading.Thread(AddressOf Serve)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            ' Dispose closes the listener, which makes GetContext throw. The Return in the Catch
            ' then ends this thread.
            While mobjListener.IsListening
                Dim lobjContext As HttpListenerContext
                Try
                    lobjContext = mobjListener.GetContext()
                Catch ex As Exception
                    Return
                End Try
                Dim lbytBody As Byte() = Nothing
                Dim lstrPath As String = lobjContext.Request.Url.AbsolutePath
                ' Substring(7) drops the seven characters of "/files/", so "/files/a.txt" looks up
                ' the key "a.txt".
                If lstrPath.StartsWith("/files/") AndAlso mobjFiles.TryGetValue(lstrPath.Substring(7), lbytBody) Then
                    lobjContext.Response.StatusCode = 200
                Else
                    lobjContext.Response.StatusCode = 404
                    ' An empty body keeps ContentLength64 and the Write below valid for the 404
                    ' case.
                    lbytBody = New Byte() {}
                End If
                ' The content length is set before any output is written, and the response is
                ' closed after each request.
                lobjContext.Response.ContentLength64 = lbytBody.Length
                lobjContext.Response.OutputStream.Write(lbytBody, 0, lbytBody.Length)
                lobjContext.Response.Close()
            End While
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>Answers each POST with the next reply of the list and keeps the path and body of each request.</summary>
    Public Class ReplyServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener
        Private ReadOnly mobjReplies As Queue(Of String)
        Public ReadOnly Address As String
        Public ReadOnly Requests As New List(Of String)

        ''' <summary>
        ''' With no replies given, every request gets the fallback text in Serve.
        ''' </summary>
        Public Sub New(ByVal ParamArray pstrReplies() As String)
            mobjReplies = New Queue(Of String)(pstrReplies)
            ' Address is host and port with no scheme, the form Connect stores in SERVER.
            Address = "127.0.0.1:" & FreePort()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            Dim lobjThread As New Threading.Thread(AddressOf Serve)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            While mobjListener.IsListening
                Dim lobjContext As HttpListenerContext
                Try
                    lobjContext = mobjListener.GetContext()
                Catch ex As Exception
                    Return
                End Try
                ' The body is read to the end before replying. A POST to /x with body a=1 is
                ' recorded as "/x?a=1".
                Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                    ' Requests is filled on this thread and read by the test thread, so both sides
                    ' should lock it.
                    SyncLock Requests
                        Requests.Add(lobjContext.Request.Url.AbsolutePath & "?" & lobjReader.ReadToEnd())
                    End SyncLock
                End Using
                ' Replies go out in arrival order. Once the queue is empty, each request gets
                ' "1|no reply|0", which has the shape of an error reply: a non-zero code, a
                ' message and zero rows. Only this thread touches the queue.
                Dim lbytBody As Byte() = Text.Encoding.UTF8.GetBytes(If(mobjReplies.Count > 0, mobjReplies.Dequeue(), "1|no reply|0"))
                lobjContext.Response.ContentLength64 = lbytBody.Length
                lobjContext.Response.OutputStream.Write(lbytBody, 0, lbytBody.Length)
                lobjContext.Response.Close()
            End While
        End Sub

        ''' <summary>Points the program's shared GetDataForStocks at this server.</summary>
        Public Function Connect() As DataForStocks.GetDataForStocks
            ' Changes the process-wide parameter instance and GetDataForStocks instance, so every
            ' later caller in the same process talks to this server.
            Dim lobjParameters As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
            lobjParameters.SERVER = Address
            lobjParameters.LoginKeyName = "LOGINKEY"
            lobjParameters.LoginKeyValue = "K1"
            lobjParameters.ThickClientParameter = "THICKCLIENT"
            lobjParameters.ThickClientValue = "Y"
            Dim lobjData As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
            lobjData.InitializeGetDataForStock(lobjParameters, Nothing)
            Return lobjData
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Answers every message box the program shows, Yes where it asks, OK otherwise, and keeps
    ''' its text, until disposed.
    ''' </summary>
    Public Class MessageCloser
        Implements IDisposable
        ''' <summary>
        ''' Filled on the UI thread inside Invoke and read by Count from the test thread, hence the
        ''' SyncLock on it.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)
        Private mblnRunning As Boolean = True

        Public Sub New()
            Dim lobjThread As New Threading.Thread(AddressOf Watch)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End Sub

        Private Sub Watch()
            While mblnRunning
                ' OpenForms is copied to an array because dialogs close during the loop, which
                ' would change the collection while it is being enumerated.
                For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    ' Dialogs are recognised only by their type name and only while visible.
                    If lobjForm.GetType().Name = "frmMyMessage" AndAlso lobjForm.Visible Then
                        Dim lobjDialog As Form = lobjForm
                        ' Invoke runs the answer on the dialog's own thread and blocks this
                        ' watcher until that thread processes messages.
                        lobjDialog.Invoke(Sub()
                                              SyncLock Messages
                                                  Messages.Add(TextOf(lobjDialog))
                                              End SyncLock
                                              Dim lobjYes As Button = Find(Of Button)(lobjDialog, "Yes")
                                              ' A dialog with a button whose text is exactly "Yes"
                                              ' is answered by clicking it; any other dialog is
                                              ' simply closed.
                                              If lobjYes IsNot Nothing Then lobjYes.PerformClick() Else lobjDialog.Close()
                                          End Sub)
                    End If
                Next
                Threading.Thread.Sleep(50)
            End While
        End Sub

        Private Shared Function TextOf(ByVal pobjControl As Control) As String
            ' Recursive: the control's text, a space, then its children's results joined by
            ' spaces. A form "Info" holding a label "Done" and a button "OK" gives "Info Done  OK
            ' ", so match with Contains.
            Return pobjControl.Text & " " & String.Join(" ", pobjControl.Controls.Cast(Of Control)().Select(Function(c) TextOf(c)))
        End Function

        ''' <summary>Pumps this thread's window messages until n boxes were answered or 20 s passed.</summary>
        Public Function WaitFor(ByVal pintCount As Integer) As Integer
            ' On timeout the count reached so far is returned, which can be below pintCount, so
            ' callers compare the result.
            Dim ldtmEnd As Date = Now.AddSeconds(20)
            While Count() < pintCount AndAlso Now < ldtmEnd
                ' When the test thread owns the dialogs, DoEvents is what lets the watcher's
                ' pending Invoke calls run.
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Return Count()
        End Function

        Public Function Count() As Integer
            SyncLock Messages
                Return Messages.Count
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The watcher stops after its current pass, within about 50 ms. It is a background
            ' thread, so it also ends with the process.
            mblnRunning = False
        End Sub
    End Class
End Module
