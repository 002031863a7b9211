' Builds a pay-out report URL from configured constants and the logged-in user's details, then
' shows it in the form's embedded browser or hands it to the default program. The Load handler
' reads OpenReportsInBrowser and fills mstrReportUrl, and OpenReport relies on both, so OpenReport
' must be called after the form has loaded.
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportPayOut

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
#Region " Private Methods "

    Private Sub frmReportPayOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            ' If the setting is missing or is not a Boolean, the error is only logged and the flag
            ' keeps its default of False, so reports open in the embedded browser.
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
            ' The shell opens the URL with the default program, and the form then closes because
            ' it has nothing of its own to show.
            Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region

    Private Sub GenerateUrl()
        ' A blank or whitespace-only WEB_PAYOUT_REPORT falls back to the current server, and in
        ' both cases the scheme is https when gblnSecureConnection is set, else http.
        If (WEB_PAYOUT_REPORT.Trim.Length > 0) Then
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & WEB_PAYOUT_REPORT
            Else
                mstrReportUrl = "http://" & WEB_PAYOUT_REPORT
            End If
        Else
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
            End If
        End If

        ' A parameter prefix and its value are appended only when the prefix is not blank; for
        ' example, a prefix "&k=" with a LoginKeyValue of "abc" adds "&k=abc".
        If WEB_PAYOUT_REPORT_PARAM2.Trim <> "" Then
            mstrReportUrl &= WEB_PAYOUT_REPORT_PARAM2
            mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue
        End If

        If WEB_PAYOUT_REPORT_PARAM3.Trim <> "" Then
            mstrReportUrl &= WEB_PAYOUT_REPORT_PARAM3
            mstrReportUrl &= CStr(gobjUtilityLoginDetails.UserId)
        End If

        If WEB_PAYOUT_REPORT_PARAM4.Trim <> "" Then
            mstrReportUrl &= WEB_PAYOUT_REPORT_PARAM4
            mstrReportUrl &= gobjUtilityLoginDetails.UserBackOfficeId
        End If

    End Sub

    Private Sub frmReportPayOut_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
