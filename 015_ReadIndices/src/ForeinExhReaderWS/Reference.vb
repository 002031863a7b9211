' Calls a SOAP web service that has two operations, ReadAsianIndices and ReadUSIndices. Neither
' operation takes a parameter, and each returns an untyped Object. Each operation can be called in
' three ways: a blocking call, a Begin/End pair, or an Async method that later raises a Completed
' event carrying typed event args. The shadowed Url and UseDefaultCredentials properties share one
' flag. If the endpoint starts on local host and the caller never set credentials, moving to a
' remote endpoint switches default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ForeinExhReaderWS

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.marketdata.example/")> _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first ReadAsianIndicesAsync call and reused by later calls. It routes the
        ''' completion of each request to OnReadAsianIndicesOperationCompleted.
        ''' </summary>
        Private ReadAsianIndicesOperationCompleted As System.Threading.SendOrPostCallback

        Private ReadUSIndicesOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once credentials count as chosen on purpose, either by the caller or by the
        ''' constructor for a non-local endpoint. While it is false, the Url setter may turn default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Endpoint from the application setting; assign Url to point at another server.
            Me.Url = Global.ReadIndices.My.MySettings.Default.ReadIndices_ForeinExhReaderWS_Service
            ' A localhost endpoint on a port of 1024 or higher gets default credentials, but the
            ' flag stays false so a later move to a remote server can drop them. Any other
            ' endpoint sets the flag, so the Url setter never changes credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the proxy starts on localhost port 8080 and the flag is false. Setting
                ' Url to a remote host turns default credentials off. Setting it to localhost port
                ' 9000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true) _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false)) _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays false and later Url changes are
                    ' judged the same way.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment marks credentials as explicit, even one that repeats the current
                ' value, so the Url setter no longer resets them.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event ReadAsianIndicesCompleted As ReadAsianIndicesCompletedEventHandler

        Public Event ReadUSIndicesCompleted As ReadUSIndicesCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.marketdata.example/ReadAsianIndices", RequestNamespace:="http://www.marketdata.example/", ResponseNamespace:="http://www.marketdata.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ReadAsianIndices() As Object
            ' The empty array matches the operation's missing parameters. Element 0 of the
            ' unwrapped response is the return value.
            Dim results() As Object = Me.Invoke("ReadAsianIndices", New Object(-1) {})
            Return results(0)
        End Function

        Public Function BeginReadAsianIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once. The same IAsyncResult must later be passed to EndReadAsianIndices
            ' to get the value.
            Return Me.BeginInvoke("ReadAsianIndices", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndReadAsianIndices(ByVal asyncResult As System.IAsyncResult) As Object
            ' Blocks until the request finishes, and rethrows any failure from the call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return results(0)
        End Function

        Public Overloads Sub ReadAsianIndicesAsync()
            Me.ReadAsianIndicesAsync(Nothing)
        End Sub

        Public Overloads Sub ReadAsianIndicesAsync(ByVal userState As Object)
            ' The delegate is built only once and then shared by every later async call.
            If (Me.ReadAsianIndicesOperationCompleted Is Nothing) Then
                Me.ReadAsianIndicesOperationCompleted = AddressOf Me.OnReadAsianIndicesOperationCompleted
            End If
            ' The completion callback is posted to the synchronization context that was current
            ' when this call was made. userState identifies the call for CancelAsync.
            Me.InvokeAsync("ReadAsianIndices", New Object(-1) {}, Me.ReadAsianIndicesOperationCompleted, userState)
        End Sub

        Private Sub OnReadAsianIndicesOperationCompleted(ByVal arg As Object)
            ' ReadAsianIndicesCompletedEvent is the backing field of the event. When no handler is
            ' attached, the outcome is dropped.
            If (Not (Me.ReadAsianIndicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadAsianIndicesCompleted(Me, New ReadAsianIndicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Uses the same pattern as ReadAsianIndices, with its own SOAP action, callback field and
        ''' completion event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.marketdata.example/ReadUSIndices", RequestNamespace:="http://www.marketdata.example/", ResponseNamespace:="http://www.marketdata.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ReadUSIndices() As Object
            Dim results() As Object = Me.Invoke("ReadUSIndices", New Object(-1) {})
            Return results(0)
        End Function

        Public Function BeginReadUSIndices(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReadUSIndices", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndReadUSIndices(ByVal asyncResult As System.IAsyncResult) As Object
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return results(0)
        End Function

        Public Overloads Sub ReadUSIndicesAsync()
            Me.ReadUSIndicesAsync(Nothing)
        End Sub

        Public Overloads Sub ReadUSIndicesAsync(ByVal userState As Object)
            If (Me.ReadUSIndicesOperationCompleted Is Nothing) Then
                Me.ReadUSIndicesOperationCompleted = AddressOf Me.OnReadUSIndicesOperationCompleted
            End If
            Me.InvokeAsync("ReadUSIndices", New Object(-1) {}, Me.ReadUSIndicesOperationCompleted, userState)
        End Sub

        Private Sub OnReadUSIndicesOperationCompleted(ByVal arg As Object)
            ' With no subscriber to ReadUSIndicesCompleted, the result is discarded.
            If (Not (Me.ReadUSIndicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadUSIndicesCompleted(Me, New ReadUSIndicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending async call that was started with this userState. Its Completed event
        ''' then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Only the host name localhost, in any letter case, together with a port of 1024 or higher
        ''' counts as local. For example, localhost on port 80 returns False. A string that is not
        ''' an absolute URI makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReadAsianIndicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The response array from the completed call. Element 0 holds the return value.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Object
            Get
                ' Throws instead of returning if the call failed or was cancelled, so Result is
                ' readable only after a successful call.
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReadUSIndicesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' Like the Asian args, this reaches results(0) only after the error and
                ' cancellation check.
                Return Me.results(0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature for the ReadAsianIndicesCompleted event. sender is the Service proxy.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub ReadAsianIndicesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadAsianIndicesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")> _
    Public Delegate Sub ReadUSIndicesCompletedEventHandler(ByVal sender As Object, ByVal e As ReadUSIndicesCompletedEventArgs)

End Namespace
