' Shows the funds report page for the current server, in the form's embedded browser or the
' default system browser. Load builds the base URL and reads the browser setting, then GenerateUrl
' appends the page path and login key, so OpenReport must run after Load.
Imports System.Configuration
Imports GUI
Imports Infrastructure

Public Class frmELRANIXFunds
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    ''' <summary>
    ''' If reading the setting throws, the error is only logged and the flag keeps its default
    ''' False, so reports open in the embedded browser.
    ''' </summary>
    Private Sub frmELRANIXFunds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lconfigReader As New AppSettingsReader
        Try
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            End If
            mblnOpenReportsInBrowser = CType(lconfigReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch lex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXFunds" & lex.Message)
        End Try
        GenerateUrl()

    End Sub
    Public Sub OpenReport()
        ' When the setting is off, the report loads inside this form; otherwise the URL is handed
        ' to the shell and the form closes.
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            Me.ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub
    Private Sub GenerateUrl()
        If GUI.Constants.WEB_ELRANIX_FUNDS.Trim.Length > 0 Then
            mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_ELRANIX_FUNDS
        End If
        mstrReportUrl = mstrReportUrl & gobjUtilityConnParameters.LoginKeyValue
    End Sub

    Private Sub frmELRANIXFunds_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmELRANIXFunds_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

End Class
