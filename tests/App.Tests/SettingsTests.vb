Imports System.IO
Imports Xunit

''' <summary>The File, Tools and Help menus' jobs: key maps and the request log.</summary>
<Collection("TradingServer")>
Public Class SettingsTests

    ''' <summary>Runs pAction while a timer closes every message box that opens.</summary>
    Private Shared Sub RunClosingDialogs(ByVal pAction As System.Action)
        Dim lobjTimer As New Timer() With {.Interval = 100}
        AddHandler lobjTimer.Tick, Sub()
                                       For Each lfrmOpen As Form In Application.OpenForms
                                           If lfrmOpen.Visible AndAlso lfrmOpen.Modal AndAlso (lfrmOpen.GetType.Name = "frmMyMessage" OrElse lfrmOpen.GetType.Name = "MessageBoxForm") Then
                                               lfrmOpen.Close()
                                               Return
                                           End If
                                       Next
                                   End Sub
        lobjTimer.Start()
        Try
            pAction()
        Finally
            lobjTimer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Key maps: the session copies the shipped Standard key map for the user, and F9 on the main
    ''' window runs the menu command it is mapped to (Activity Log).
    ''' </summary>
    <Fact>
    Public Sub SessionKeyMapRunsTheMappedMenuCommand()
        Using lfrmLogin As New frmLogin
            lfrmLogin.Show()
            lfrmLogin.txtLoginId.Text = "trader1"
            lfrmLogin.txtPassword.Text = "trade123"
            lfrmLogin.chkRetainLastLogin.Checked = False
            Assert.True(lfrmLogin.Login())
        End Using
        ' The templates ship beside the program; here the program's folder is the test runner's.
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "KeyMap2.db")
        Dim lblnCopied As Boolean = Not File.Exists(lstrTemplate)
        If lblnCopied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "KeyMap2.db"), lstrTemplate)
        Dim lstrUserKeyMap As String = Path.Combine(Application.StartupPath, CStr(modMDI.gobjUtilityLoginDetails.UserId), "KeyMap.db")
        If File.Exists(lstrUserKeyMap) Then File.Delete(lstrUserKeyMap)
        modMDI.gfrmMDIMain = New frmMDI
        Dim lfrmMain As frmMDI = modMDI.gfrmMDIMain
        Try
            RunClosingDialogs(Sub()
                                  lfrmMain.StartSession()
                                  lfrmMain.Show()
                              End Sub)
            Assert.True(File.Exists(lstrUserKeyMap))
            Assert.True(lfrmMain.CallKeyMappedFunction(New KeyEventArgs(Keys.F9)))
            Assert.NotNull(Array.Find(lfrmMain.MdiChildren, Function(f) TypeOf f Is frmListActivityLog))
            Assert.False(lfrmMain.CallKeyMappedFunction(New KeyEventArgs(Keys.F11)))
        Finally
            StartTests.CloseMainWindow(lfrmMain)
            If lblnCopied Then File.Delete(lstrTemplate)
        End Try
    End Sub

    ''' <summary>File > New Alert opens the alert screen in add mode over the user's alerts database, copied from the one beside the program.</summary>
    <Fact>
    Public Sub NewAlertOpensTheAlertScreenInAddMode()
        Dim lstrTemplate As String = Path.Combine(Application.StartupPath, "UserAlerts.db")
        If Not File.Exists(lstrTemplate) Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserAlerts.db"), lstrTemplate)
        StartTests.InMainWindow("trader1", "trade123",
            Sub(lfrmMain)
                Assert.NotNull(modMDI.gobjUserAlertConnection)
                Dim lfrmAlert As frmUserAlerts = Application.OpenForms.OfType(Of frmUserAlerts).Single()
                Assert.True(lfrmAlert.Visible)
                Assert.Equal(CStr(Constants.General.ADD_MODE), lfrmAlert.UserAlertId)
                lfrmAlert.Close()
            End Sub, {"NewAlert"})
    End Sub

    ''' <summary>
    ''' User Settings' connection settings, and Tools > Connection Settings: a proxy with a port above 32767 (the port box
    ''' takes up to 65535) is written to the profile's file.
    ''' </summary>
    <Fact>
    Public Sub ConnectionSettingsSaveAProxyPortAbove32767()
        Dim lobjKept As New Dictionary(Of String, String)
        ' The files the save writes, kept to be put back (Nothing: there was none).
        For Each lstrFile As String In {Path.Combine(Application.StartupPath, "Settings.txt"), Path.Combine(Application.StartupPath, "ports.txt"), modMDI.CURRENT_SETTINGS_FILE}
            lobjKept(lstrFile) = If(File.Exists(lstrFile), File.ReadAllText(lstrFile), Nothing)
        Next
        Dim lstrProfile As String = modMDI.gstrCurrSettingsFile
        Using lfrmHost As New Form
            Dim lctlConnection As New ConnectionSettings
            lfrmHost.Controls.Add(lctlConnection)
            lfrmHost.Show()
            Try
                lctlConnection.cboConnType.Text = "LAN"
                lctlConnection.txtProxyServerIP1.Text = "10"
                lctlConnection.txtProxyServerIP2.Text = "1"
                lctlConnection.txtProxyServerIP3.Text = "1"
                lctlConnection.txtProxyServerIP4.Text = "1"
                lctlConnection.txtProxyServerPort.Text = "40000"
                ' The save's writing step, past the checks of the other fields.
                GetType(ConnectionSettings).GetMethod("SaveToConnSettings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lctlConnection, Nothing)
                Dim lobjSaved As New ConnSettings
                lobjSaved.ReadSettings(modMDI.gstrCurrSettingsFile)
                Assert.Equal({"10.1.1.1", "40000"}, {lobjSaved.ProxyServer, CStr(lobjSaved.ProxyPort)})
                ' Tools > Connection Settings writes the same port.
                Using lfrmConnection As New frmSetConnection
                    lfrmConnection.Show()
                    lfrmConnection.txtProxyServerPort.Text = "40001"
                    GetType(frmSetConnection).GetMethod("SaveToConnSettings", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lfrmConnection, Nothing)
                End Using
                lobjSaved.ReadSettings(modMDI.gstrCurrSettingsFile)
                Assert.Equal(40001, lobjSaved.ProxyPort)
            Finally
                For Each lobjFile As KeyValuePair(Of String, String) In lobjKept
                    If lobjFile.Value Is Nothing Then File.Delete(lobjFile.Key) Else File.WriteAllText(lobjFile.Key, lobjFile.Value)
                Next
                modMDI.gstrCurrSettingsFile = lstrProfile
            End Try
        End Using
    End Sub

    ''' <summary>Request/response log: the servlet list holds every servlet asked, the latest too.</summary>
    <Fact>
    Public Sub RequestLogListsEveryServletAsked()
        Dim lstrServlet As String = "RequestLogProbe" & Guid.NewGuid.ToString("N").Substring(0, 6)
        modMDI.GetDataFromServer(lstrServlet, New String(3) {}, New String(3) {}, False, Nothing, False, "")
        Using lfrmLog As New frmRequestResponseLog
            lfrmLog.Show()
            lfrmLog.optServletRequset.Checked = True
            Assert.Contains(lstrServlet, lfrmLog.cboServlet.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        End Using
    End Sub

End Class
