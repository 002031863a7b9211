' Builds a StarMF report URL from constants and the user's login details, then opens it in the
' embedded browser or the default program. The Load handler reads OpenReportsInBrowser and then
' builds mstrReportUrl, which OpenReport relies on.
Imports Infrastructure
Imports GUI.Constants

Public Class frmReportStarMF

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub
#Region " Private Methods "

    Private Sub frmReportInsurance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CBool(objAppSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch objException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportInsurance" & objException.Message)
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
            Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

#End Region

    Private Sub GenerateUrl()
        Try
            ' mstrReportUrl starts as Nothing, which & treats as an empty string, so the URL
            ' begins with WEB_STARMF_REPORT exactly as configured, with no scheme added.
            mstrReportUrl &= WEB_STARMF_REPORT
            ' The first two prefixes and their values are appended without any check, even when a
            ' prefix is empty.
            mstrReportUrl &= WEB_STARMF_REPORT_PARAM1
            mstrReportUrl &= gobjUtilityLoginDetails.LoginKeyValue

            mstrReportUrl &= WEB_STARMF_REPORT_PARAM2
            mstrReportUrl &= gobjUtilityLoginDetails.UserLoginId

            ' This is the only optional parameter, and it is tested with IsNullOrEmpty, so a
            ' prefix of only whitespace is still appended.
            If String.IsNullOrEmpty(WEB_STARMF_REPORT_PARAM3) = False Then
                mstrReportUrl &= WEB_STARMF_REPORT_PARAM3
                mstrReportUrl &= CStr(gobjUtilityLoginDetails.UserId)
            End If

        Catch objException As Exception
            ' On any failure the URL keeps whatever was appended before it, and the cursor is
            ' reset.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportInsurance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

End Class
