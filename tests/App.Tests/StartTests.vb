Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' The trading-server stand-in (built beside the tests) on free 127.0.0.1 ports, HTTP and broadcast
''' socket, with the program's connection globals pointed at it; the program's files go to a fresh
''' working folder.
''' </summary>
Public Class TradingServerFixture
    Implements IDisposable

    Public ReadOnly HttpPort As Integer
    Public ReadOnly SocketPort As Integer
    Private ReadOnly mobjServer As Process

    Friend Shared Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        Return lintPort
    End Function

    Public Sub New()
        Infrastructure.Logger.WriteLog("App tests start")
        HttpPort = FreePort()
        SocketPort = FreePort()
        Dim lstrBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim lobjInfo As New ProcessStartInfo("mono", """" & Path.Combine(lstrBase, "TradingServer.exe") & """ --port " & HttpPort & " --socket-port " & SocketPort)
        lobjInfo.UseShellExecute = False
        lobjInfo.RedirectStandardOutput = True
        lobjInfo.WorkingDirectory = lstrBase
        mobjServer = Process.Start(lobjInfo)
        Dim lstrLine As String = mobjServer.StandardOutput.ReadLine()
        If lstrLine Is Nothing OrElse Not lstrLine.Contains("listening") Then Throw New InvalidOperationException("TradingServer did not start: " & lstrLine)

        For Each lstrFile As String In mstrDownloaded
            If File.Exists(Path.Combine(Application.StartupPath, lstrFile)) Then mobjPresentBefore.Add(lstrFile)
        Next
        Dim lstrWork As String = Path.Combine(Path.GetTempPath(), "AppTests-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(lstrWork)
        Environment.CurrentDirectory = lstrWork

        modMDI.gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        modMDI.gobjUtilityConnParameters.SERVER = "127.0.0.1:" & HttpPort & "/stocks"
        modMDI.gintHTTPTimeOut = 15000
        modMDI.gstrBroadcastServerIP = "127.0.0.1:" & SocketPort
        modMDI.gblnBroadcastOverHTTP = False
        ' A main window closed by an earlier test leaves the program's closing flag set and the closed window as the owner of its messages.
        modMDI.gblnMDIClosing = False
        modMDI.gfrmMDIMain = Nothing
    End Sub

    ''' <summary>The files the start's masters download leaves in the program's folder (the runner's, here).</summary>
    Private ReadOnly mstrDownloaded As String() = {"Masters.db", "MastersOld.db", "Masters.zip", "Screens.zip", "Screens.db", "UserScreenFields.db", "netpositioncollist.txt"}
    Private ReadOnly mobjPresentBefore As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lstrFile As String In mstrDownloaded
            Dim lstrPath As String = Path.Combine(Application.StartupPath, lstrFile)
            If Not mobjPresentBefore.Contains(lstrFile) AndAlso File.Exists(lstrPath) Then File.Delete(lstrPath)
        Next
        Try
            If Not mobjServer.HasExited Then mobjServer.Kill()
            mobjServer.WaitForExit(5000)
        Catch
        End Try
    End Sub
End Class

<CollectionDefinition("TradingServer")>
Public Class TradingServerCollection
    Implements ICollectionFixture(Of TradingServerFixture)
End Class

<Collection("TradingServer")>
Public Class StartTests

    ''' <summary>Runs pAction while a timer answers every message box that opens (its button of the text pstrButton, else its first) and records their texts.</summary>
    Friend Shared Function RunAnsweringDialog(Of T)(ByVal pAction As Func(Of T), ByRef pstrDialogText As String, Optional ByVal pstrButton As String = Nothing) As T
        Dim lstrText As String = ""
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms
                                           If lfrmOpen.Visible AndAlso lfrmOpen.Modal AndAlso (lfrmOpen.GetType.Name = "frmMyMessage" OrElse lfrmOpen.GetType.Name = "MessageBoxForm") Then
                                               lstrText &= AllText(lfrmOpen) & vbLf
                                               Dim lbtnFirst As Button = If(FindButton(lfrmOpen, pstrButton), FindButton(lfrmOpen))
                                               If lbtnFirst IsNot Nothing Then lbtnFirst.PerformClick() Else lfrmOpen.Close()
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            Return pAction()
        Finally
            lobjTimer.Dispose()
            pstrDialogText = lstrText
        End Try
    End Function

    ''' <summary>
    ''' Closes the main window once no message box holds it disabled (a box that a late reply raises on another
    ''' thread does), answering those that open while the session's threads end, and disposes it.
    ''' </summary>
    Friend Shared Sub CloseMainWindow(ByVal pfrmMain As frmMDI)
        Dim lstrText As String = Nothing
        RunAnsweringDialog(Function()
                               WaitFor(Function() pfrmMain.Enabled, 10000)
                               pfrmMain.Close()
                               Return WaitFor(Function() False, 500)
                           End Function, lstrText)
        pfrmMain.Dispose()
    End Sub

    Private Shared Function FindButton(ByVal pobjParent As Control, Optional ByVal pstrText As String = Nothing) As Button
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is Button AndAlso (pstrText Is Nothing OrElse lobjControl.Text = pstrText) Then Return CType(lobjControl, Button)
            Dim lbtnFound As Button = FindButton(lobjControl, pstrText)
            If lbtnFound IsNot Nothing Then Return lbtnFound
        Next
        Return Nothing
    End Function

    Private Shared Function AllText(ByVal pobjParent As Control) As String
        Dim lstrText As String = ""
        For Each lobjControl As Control In pobjParent.Controls
            lstrText &= lobjControl.Text & "|" & AllText(lobjControl)
        Next
        Return lstrText
    End Function

    Friend Shared Function WaitFor(ByVal pCondition As Func(Of Boolean), ByVal pintMilliseconds As Integer) As Boolean
        Dim ldteEnd As Date = Date.Now.AddMilliseconds(pintMilliseconds)
        While Date.Now < ldteEnd
            If pCondition() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return pCondition()
    End Function

    Friend Shared Function LoginAs(ByVal pstrLoginId As String, ByVal pstrPassword As String, ByRef pstrMessage As String, Optional ByVal pblnRemember As Boolean = False) As Boolean
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = pstrLoginId
            lfrmLogin.txtPassword.Text = pstrPassword
            lfrmLogin.chkRetainLastLogin.Checked = pblnRemember
            Return RunAnsweringDialog(Function() lfrmLogin.Login(), pstrMessage)
        End Using
    End Function

    ''' <summary>Starts the main window's session and shows it as the start does, then clicks the named menu items in turn, answering the message boxes (their texts in pstrMessage).</summary>
    Friend Shared Sub StartMainWindow(ByVal pfrmMain As frmMDI, ByRef pstrMessage As String, ByVal ParamArray pstrMenuItems() As String)
        RunAnsweringDialog(Function()
                               pfrmMain.StartSession()
                               pfrmMain.Show()
                               For Each lstrItem As String In pstrMenuItems
                                   pfrmMain.FindMenuItem(pfrmMain.Menu.MenuItems, lstrItem).PerformClick()
                               Next
                               Return True
                           End Function, pstrMessage)
    End Sub

    ''' <summary>
    ''' Logs in, runs pBeforeWindow (if any) and opens the main window as the start does (clicking pstrMenuItems after),
    ''' the texts of the message boxes in pstrMessage; the caller closes it.
    ''' </summary>
    Friend Shared Function OpenMainWindow(ByVal pstrLoginId As String, ByVal pstrPassword As String, Optional ByVal pstrMenuItems As String() = Nothing,
                                          Optional ByVal pBeforeWindow As System.Action = Nothing, Optional ByRef pstrMessage As String = Nothing) As frmMDI
        Assert.True(LoginAs(pstrLoginId, pstrPassword, pstrMessage), pstrMessage)
        If pBeforeWindow IsNot Nothing Then pBeforeWindow()
        ' The program's start hands its connection settings to the server path the parts' screens share.
        DataForStocks.GetDataForStocks.HttpTimeOut = modMDI.gintHTTPTimeOut
        modMDI.gobjGetDataForStocks = modMDI.GetNewDataForStocksObject()
        modMDI.gfrmMDIMain = New frmMDI
        StartMainWindow(modMDI.gfrmMDIMain, pstrMessage, If(pstrMenuItems, New String() {}))
        Return modMDI.gfrmMDIMain
    End Function

    ''' <summary>OpenMainWindow, then runs pBody with the window and closes it after.</summary>
    Friend Shared Sub InMainWindow(ByVal pstrLoginId As String, ByVal pstrPassword As String, ByVal pBody As System.Action(Of frmMDI), Optional ByVal pstrMenuItems As String() = Nothing, Optional ByVal pBeforeWindow As System.Action = Nothing)
        Dim lfrmMain As frmMDI = OpenMainWindow(pstrLoginId, pstrPassword, pstrMenuItems, pBeforeWindow)
        Try
            pBody(lfrmMain)
        Finally
            CloseMainWindow(lfrmMain)
        End Try
    End Sub

    <Fact>
    Public Sub LoginOpensTheMainWindowWithItsMenuAndTheBroadcast()
        Dim lstrMessage As String = Nothing
        Assert.True(LoginAs("admin", "admin123", lstrMessage, True), lstrMessage)
        Assert.Equal("admin", modMDI.gobjUtilityLoginDetails.UserLoginId)
        Assert.Equal("3", modMDI.gobjUtilityLoginDetails.UserType)
        Assert.Equal(1L, modMDI.gobjUtilityLoginDetails.UserId)
        Assert.NotEqual("", modMDI.gobjUtilityConnParameters.LoginKeyValue)
        Assert.Equal(frmLogin.LOGIN_KEY_NAME, modMDI.gobjUtilityConnParameters.LoginKeyName)
        Assert.Equal("admin", File.ReadAllLines(modMDI.LAST_LOGGED_USER_FILE)(0))

        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            StartMainWindow(lfrmMain, lstrMessage)
            Assert.True(lfrmMain.IsMdiContainer)
            Assert.Same(lfrmMain.mnuMain, lfrmMain.Menu)
            Assert.NotNull(lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "MyOrderBook"))
            Assert.True(lfrmMain.Menu.MenuItems.Count >= 8)
            ' The broadcast socket is up and its time message reaches the status bar.
            Assert.True(WaitFor(Function() lfrmMain.sbpConnection.Text = "Connected" AndAlso lfrmMain.sbpTime.Text <> "", 15000), lfrmMain.sbpConnection.Text)
        Finally
            CloseMainWindow(lfrmMain)
        End Try
        ' Closing the window ends the session's threads.
        Assert.Null(modMDI.gobjHBThread)
        Assert.Null(modMDI.gobjReceiveSocket)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedWithTheServersMessage()
        Dim lstrMessage As String = Nothing
        Assert.False(LoginAs("trader1", "wrong", lstrMessage))
        Assert.Contains("Invalid login id or password", lstrMessage)
        Assert.Equal("", modMDI.gobjUtilityConnParameters.LoginKeyValue)
    End Sub

    <Fact>
    Public Sub MenuItemOpensItsScreenAsAnMdiChild()
        InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Dim lstrMessage As String = Nothing
                RunAnsweringDialog(Function()
                                       lfrmMain.FindMenuItem(lfrmMain.Menu.MenuItems, "ActivityLog").PerformClick()
                                       Return WaitFor(Function() lfrmMain.MdiChildren.Length > 0, 2000)
                                   End Function, lstrMessage)
                Dim lfrmChild As Form = Array.Find(lfrmMain.MdiChildren, Function(f) TypeOf f Is frmListActivityLog)
                Assert.NotNull(lfrmChild)
                Assert.Same(lfrmMain, lfrmChild.MdiParent)
                Assert.True(lfrmChild.Visible)
            End Sub)
    End Sub

End Class
