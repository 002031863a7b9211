' Builds a portfolio report URL from configured constants and the logged-in user's details, then
' shows it in the embedded browser or hands it to the default program. Load reads
' OpenReportsInBrowser and fills mstrReportUrl, which OpenReport needs, so OpenReport must run
' after the form has loaded.
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportPortFolio

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
#Region " Private Methods "

    Private Sub frmReportPortFolio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            ' A failed read is only logged, so the flag stays False and OpenReport uses the
            ' embedded browser.
            mblnOpenReportsInBrowser = CBool(objAppSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch objException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" & objException.Message)
        End Try
        GenerateUrl()
    End Sub

#End Region

#Region " Public Methods "

    Public Sub OpenReport()
        If Not mblnOpenReportsInBrowser Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' In browser mode the shell opens the URL and this form closes, since it shows nothing
            ' itself.
            Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region

    Private Sub GenerateUrl()
        ' A configured address is used as given and must include its own scheme. The fallback
        ' uses https when gblnSecureConnection is set, else http.
        If (WEB_PORTFOLIO_REPORT.Trim.Length > 0) Then
            mstrReportUrl = WEB_PORTFOLIO_REPORT
        Else
            mstrReportUrl = If(gblnSecureConnection, "https://", "http://") & HTTPRequestHelper.HTTPHelper.ServerCurrent
        End If

        ' The first parameter values are appended every time, with no user value after them.
        mstrReportUrl &= WEB_PORTFOLIO_REPORT_PARAM1_VALUES

        ' Each remaining prefix is skipped when it is blank after trimming, and its user value is
        ' then left out as well.
        If WEB_PORTFOLIO_REPORT_PARAM2.Trim <> "" Then
            mstrReportUrl &= WEB_PORTFOLIO_REPORT_PARAM2
            mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue
        End If

        If WEB_PORTFOLIO_REPORT_PARAM3.Trim <> "" Then
            mstrReportUrl &= WEB_PORTFOLIO_REPORT_PARAM3
            mstrReportUrl &= CStr(gobjUtilityLoginDetails.UserId)
        End If

        If WEB_PORTFOLIO_REPORT_PARAM4.Trim <> "" Then
            mstrReportUrl &= WEB_PORTFOLIO_REPORT_PARAM4
            mstrReportUrl &= gobjUtilityLoginDetails.UserBackOfficeId
        End If

    End Sub

    Private Sub frmReportPortFolio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
