' Shows the stocks report page for the current server, in the form's embedded browser or the
' default system browser. Load builds the base URL and reads the browser setting, then GenerateUrl
' completes it, so OpenReport must run after Load.
Imports System.Configuration
Imports GUI
Imports Infrastructure


Public Class frmELRANIXStocks
    Inherits GUI.cmpForm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean
    ''' <summary>
    ''' A failed config read is only logged; the flag then stays False and the embedded browser is
    ''' used.
    ''' </summary>
    Private Sub frmELRANIXStocks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lconfigReader As New AppSettingsReader
        Try
            If gblnSecureConnection Then
                mstrReportUrl = "https://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            Else
                mstrReportUrl = "http://" & HTTPRequestHelper.HTTPHelper.ServerCurrent & "/"
            End If
            mblnOpenReportsInBrowser = CType(lconfigReader.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch lex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmELRANIXStocks" & lex.Message)
        End Try
        GenerateUrl()
    End Sub
    ''' <summary>
    ''' Builds on the base URL set in Load: the stocks page path is added only when it is not blank,
    ''' and the login key always follows.
    ''' </summary>
    Private Sub GenerateUrl()
        If GUI.Constants.WEB_ELRANIX_STOCKS.Trim.Length > 0 Then
            mstrReportUrl = mstrReportUrl & GUI.Constants.WEB_ELRANIX_STOCKS
        End If
        mstrReportUrl = mstrReportUrl & gobjUtilityConnParameters.LoginKeyValue
    End Sub

    Private Sub frmELRANIXStocks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Public Sub OpenReport()
        ' Setting off navigates the embedded control; setting on launches the URL externally and
        ' closes this form.
        If mblnOpenReportsInBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            Me.ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub
End Class
