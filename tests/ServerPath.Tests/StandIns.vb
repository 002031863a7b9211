Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' Starts the trading-server stand-in (built beside the tests) on free 127.0.0.1 ports and the indices stand-in
''' where 015's setting points, for the test run, and stops them after.
''' </summary>
Public Class StandIns
    Implements IDisposable

    Public ReadOnly TradingPort As Integer
    Public ReadOnly IndicesPort As Integer
    Public ReadOnly SocketPort As Integer
    Private ReadOnly mobjProcesses As New List(Of Process)

    Public Shared Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        Return lintPort
    End Function

    Private Shared Function IsFree(ByVal pintPort As Integer) As Boolean
        Try
            Dim lobjListener As New TcpListener(IPAddress.Loopback, pintPort)
            lobjListener.Start()
            lobjListener.Stop()
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Sub New()
        ' Under Mono, once a settings class (015's web-service address) is read, appSettings come from
        ' the runner's exe config; the Logger reads its keys from this assembly's config before that.
        Infrastructure.Logger.WriteLog("ServerPath tests start")
        TradingPort = FreePort()
        SocketPort = FreePort()
        ' The indices service goes where 015's setting points the program; when start.sh already serves that port, that one is used.
        IndicesPort = New Uri(New ReadIndices.ForeinExhReaderWS.Service().Url).Port
        Start("TradingServer.exe", "--port " & TradingPort & " --socket-port " & SocketPort)
        If IsFree(IndicesPort) Then Start("IndicesService.exe", "--port " & IndicesPort)
    End Sub

    Private Sub Start(ByVal pstrExe As String, ByVal pstrArgs As String)
        Dim lstrBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lobjInfo As New ProcessStartInfo("mono", """" & Path.Combine(lstrBase, pstrExe) & """ " & pstrArgs)
        lobjInfo.UseShellExecute = False
        lobjInfo.RedirectStandardOutput = True
        lobjInfo.WorkingDirectory = lstrBase
        Dim lobjProcess As Process = Process.Start(lobjInfo)
        mobjProcesses.Add(lobjProcess)
        Dim lstrLine As String = lobjProcess.StandardOutput.ReadLine()
        If lstrLine Is Nothing OrElse Not lstrLine.Contains("listening") Then Throw New InvalidOperationException(pstrExe & " did not start: " & lstrLine)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lobjProcess As Process In mobjProcesses
            Try
                If Not lobjProcess.HasExited Then lobjProcess.Kill()
                lobjProcess.WaitForExit(5000)
            Catch
            End Try
        Next
    End Sub
End Class

<CollectionDefinition("StandIns")>
Public Class StandInsCollection
    Implements ICollectionFixture(Of StandIns)
End Class
