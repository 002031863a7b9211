Imports Infrastructure

''' <summary>
''' What the web report screens written here share (frmReportInsurance, frmZALVITROCharts): a report
''' page shown in the embedded browser or, when OpenReportsInBrowser is set, in the system browser;
''' Escape closes the screen.
''' </summary>
Public Class frmWebReport

    Private mblnOpenReportsInBrowser As Boolean

    Private Sub frmWebReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CBool(objAppSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch objException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from " & Me.Name & objException.Message)
        End Try
    End Sub

    ''' <summary>Shows the page in the embedded browser, or in the system browser and closes the screen.</summary>
    Protected Sub ShowReport(ByVal pstrUrl As String)
        If mblnOpenReportsInBrowser Then
            Diagnostics.Process.Start(pstrUrl)
            Me.Close()
        Else
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(pstrUrl)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub frmWebReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
