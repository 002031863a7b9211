' Tests the alert log: nothing is written before LogProcessor starts with TraceLogger, and
' messages still queued at StopLogger reach the alert file. The current directory is switched to a
' fresh temporary folder, because the log files appear under its LogFiles folder. It is restored
' in Finally.
Imports System.IO
Imports Infrastructure
Imports Xunit

Public Class LoggerTests
    ''' <summary>
    ''' Polls every file in the folder up to 50 times, 100 ms apart (about five seconds). Files are
    ''' opened with FileShare.ReadWrite so a log the writer still holds open can be read. Returns an
    ''' empty string if the text never appears.
    ''' </summary>
    Private Shared Function WaitForText(ByVal pstrFolder As String, ByVal pstrText As String) As String
        For lintTry As Integer = 1 To 50
            For Each lstrFile As String In Directory.GetFiles(pstrFolder)
                Using lobjStream As New FileStream(lstrFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Dim lstrContent As String = New StreamReader(lobjStream).ReadToEnd()
                    If lstrContent.Contains(pstrText) Then Return lstrContent
                End Using
            Next
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub AlertMessageIsWrittenToTheAlertFileOnlyWhenStarted()
        Dim lstrDir As String = Path.Combine(Path.GetTempPath(), "logtest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(lstrDir)
        Dim lstrOld As String = Directory.GetCurrentDirectory()
        Directory.SetCurrentDirectory(lstrDir)
        Try
            ' Written before the logger starts, so the assertion below expects it to be absent.
            Logger.WriteLog("before start", True)
            LogProcessor.GetInstance.CurrentLogger = TraceLogger.GetInstance
            LogProcessor.GetInstance.StartLogger()
            ' The message contains a line feed, and the alert text read back is expected to
            ' contain a tab.
            Logger.WriteLog("order sent" & vbLf & "second line", True)
            Dim lstrAlerts As String = WaitForText(Path.Combine(lstrDir, "LogFiles", "Alerts"), "order sent")
            ' Messages still queued when the logger stops are written before its files close.
            For lintMessage As Integer = 1 To 5000
                Logger.WriteLog("queued " & lintMessage, True)
            Next
            LogProcessor.GetInstance.StopLogger()
            Assert.Contains("queued 5000", WaitForText(Path.Combine(lstrDir, "LogFiles", "Alerts"), "queued 5000"))
            Assert.Contains("order sent", lstrAlerts)
            Assert.Contains(vbTab, lstrAlerts)
            Assert.DoesNotContain("before start", lstrAlerts)
            ' StartTrace is false in the config, so no full trace file is opened.
            Assert.Empty(Directory.GetFiles(Path.Combine(lstrDir, "LogFiles", "Traces")))
        Finally
            Directory.SetCurrentDirectory(lstrOld)
        End Try
    End Sub
End Class
