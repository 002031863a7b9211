Imports Infrastructure

' The start's tests (tests/App.Tests) drive the login and the main window through the program's module globals.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("App.Tests")>

''' <summary>
''' The program's start: the logger, crash handlers and single-instance check, the configuration
''' check, the splash, then the main window, which asks for the connection settings and the login
''' before it shows.
''' </summary>
Module Program

    <STAThread()> _
    Public Sub Main()
        ' The program's files (CurrentConnSettings.txt, LastLoggedUser.txt...) are named relative to
        ' its own folder.
        Environment.CurrentDirectory = Application.StartupPath
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        If Not MainProcess() Then Exit Sub
        setLicense()

        Dim lfrmSplash As New SplashScreen1
        lfrmSplash.Show()
        Application.DoEvents()

        ' The form's default instance: screens that name the main window by its class (frmMultiLegMW's order keys) reach this one.
        gfrmMDIMain = frmMDI
        gobjMyCustomSetting.OnLoading(gfrmMDIMain)
        lfrmSplash.Close()

        ' The connection profile and the login; a cancelled login ends the program.
        If Not gfrmMDIMain.ShowLogin() Then Exit Sub
        Application.Run(gfrmMDIMain)
    End Sub

End Module
