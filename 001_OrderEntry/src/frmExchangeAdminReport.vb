' Shows a web report either in an embedded browser control or in the system's default browser. On
' load the form reads the browser-mode flag from the application config and builds the report
' address once. The address is the secure or plain scheme, then the current server, then two
' optional config fragments, each followed by a login value. OpenReport then uses that address, so
' it must be called after Load.
Imports Constants
Imports GUI
Imports Infrastructure
Imports HTTPRequestHelper

Public Class frmExchangeAdminReport
    Inherits cmpForm
    ''' <summary>
    ''' Assembled by GenerateUrl; if an error comes before the scheme is set it stays Nothing.
    ''' </summary>
    Dim mstrReportUrl As String
    Dim mblnOpenReportsInBrowser As Boolean
    Dim lobjAppReader As New System.Configuration.AppSettingsReader
    Dim o As Object = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmReportsClient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing or unreadable setting leaves the flag False, so the report opens inside
            ' this form.
            mblnOpenReportsInBrowser = CType(lobjAppReader.GetValue("OpenReportsInBrowser", GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmReportOtherServices" + ex.Message)
        End Try
        ' OpenReport uses the address built here, so it must run after Load.
        GenerateUrl()
    End Sub

    Public Sub OpenReport()
        If Not mblnOpenReportsInBrowser Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser1.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            ' In browser mode the embedded control is never used, so the form closes.
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If
    End Sub

    Private Sub GenerateUrl()
        Try
            Dim strLoginSuffix As String = ""
            Dim strUserIdParam As String = ""
            strLoginSuffix = CStr(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM1", GetType(String)))
            strUserIdParam = CStr(lobjAppReader.GetValue("WEB_EXCHANGE_REPORT_PARAM2", GetType(String)))
            If gblnSecureConnection Then 'Implement a secure connection for online reports
                mstrReportUrl = "https://" & HTTPHelper.ServerCurrent
            Else
                mstrReportUrl = "http://" & HTTPHelper.ServerCurrent
            End If

            ' A blank or whitespace-only setting skips both the fragment and its login value.
            If strLoginSuffix.Trim <> "" Then
                mstrReportUrl += strLoginSuffix
                mstrReportUrl += gobjUtilityLoginDetails.LoginKeyValue
            End If
            If strUserIdParam.Trim <> "" Then
                mstrReportUrl += strUserIdParam
                mstrReportUrl += gobjUtilityLoginDetails.UserLoginId
            End If
        Catch ex As Exception
            ' A failure is only logged, so the form still loads with whatever part of the address
            ' was built.
            Logger.WriteLog("There was some error generating the report URL from frmExchangeAdminReport" + ex.Message)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmReportsClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape is the only key this handler acts on.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
