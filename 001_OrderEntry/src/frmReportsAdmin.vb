' Builds an admin report URL from configured constants, the current server and the logged-in
' user's details, then shows it in the embedded browser or the default program. The Load handler
' reads OpenReportsInBrowser and builds mstrReportUrl, which OpenReport uses, so OpenReport needs
' the form to have loaded first.
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportsAdmin

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
#Region " Private Methods "

    Private Sub frmReportsAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            ' If this read fails, the error is logged and the flag stays False, which selects the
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
            ' The shell opens the URL with the default program, and the form closes because
            ' nothing is shown in it.
            Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region

    Private Sub GenerateUrl()
        Try
            ' The scheme depends only on gblnSecureConnection, and a blank WEB_ADMIN_REPORT falls
            ' back to HTTPHelper.ServerCurrent.
            If (WEB_ADMIN_REPORT.Trim.Length > 0) Then
                If gblnSecureConnection Then
                    mstrReportUrl = "https://" & WEB_ADMIN_REPORT
                Else
                    mstrReportUrl = "http://" & WEB_ADMIN_REPORT
                End If
            Else
                If gblnSecureConnection Then
                    mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
                Else
                    mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent
                End If
            End If

            If WEB_ADMIN_REPORT_PARAM1.Trim <> "" Then
                mstrReportUrl &= WEB_ADMIN_REPORT_PARAM1
                mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue
            End If

            If WEB_ADMIN_REPORT_PARAM2.Trim <> "" Then
                mstrReportUrl &= WEB_ADMIN_REPORT_PARAM2
                mstrReportUrl &= CStr(gobjUtilityLoginDetails.UserId)
            End If

        Catch objException As Exception
            ' Any failure leaves mstrReportUrl as far as it had been built and resets the cursor.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportsAdmin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
