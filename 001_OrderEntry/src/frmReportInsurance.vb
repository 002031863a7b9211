Imports Infrastructure

''' <summary>
''' The insurance web report, shown like the other web reports in the embedded browser or, when
''' OpenReportsInBrowser is set, in the system browser. The caller gives the full report address
''' in ReportUrl.
''' </summary>
Public Class frmReportInsurance

    Private mstrReportUrl As String = ""
    Private mblnOpenReportsInBrowser As Boolean

    Public Property ReportUrl() As String
        Get
            Return mstrReportUrl
        End Get
        Set(ByVal value As String)
            mstrReportUrl = If(value, "")
        End Set
    End Property

    Private Sub frmReportInsurance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CBool(objAppSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch objException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportInsurance" & objException.Message)
        End Try
    End Sub

    Public Sub OpenReport()
        If mstrReportUrl.Trim.Length = 0 Then Exit Sub
        Dim lstrUrl As String = mstrReportUrl
        Try
            If Not mblnOpenReportsInBrowser Then
                Me.Cursor = Cursors.WaitCursor
                ctlWebBrowser.Navigate(lstrUrl)
                Me.Cursor = Cursors.Default
            Else
                Diagnostics.Process.Start(lstrUrl)
                Me.Close()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmReportInsurance.OpenReport : " & ex.Message)
        End Try
    End Sub

    Private Sub frmReportInsurance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
