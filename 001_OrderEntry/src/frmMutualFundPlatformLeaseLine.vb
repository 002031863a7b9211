' Shows the lease-line variant of the mutual fund platform page, built from the WEB_MFLL_
' constants. Load reads the OpenReportsInBrowser setting and builds the address, but does not open
' it. Opening is done by OpenReport, which needs GenerateUrl to have run first. OpenReport shows
' the page in the form's browser control or in the system's default handler, and Escape closes the
' form.
Imports GUI.Constants
Imports Infrastructure.Logger
Imports System.Configuration

Public Class frmMutualFundPlatformLeaseLine

    Private mstrReportUrl As String
    Private mblnOpenReportsInBrowser As Boolean

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmMutualFundPlatformLeaseLine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim appSettings As AppSettingsReader = New System.Configuration.AppSettingsReader

        Try
            ' On a missing or non-Boolean setting only a log entry is written, and the flag stays
            ' False, which means the embedded browser is used.
            mblnOpenReportsInBrowser = CType(appSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)), Boolean)
        Catch ex1 As Exception
            WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmMutualFundPlatformLeaseLine" + ex1.Message)
        End Try

        GenerateUrl()
    End Sub

    ''' <summary>
    ''' If the base constant was blank, mstrReportUrl is still Nothing when this runs.
    ''' </summary>
    Sub OpenReport()
        If mblnOpenReportsInBrowser = False Then

            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(mstrReportUrl)
            Me.Cursor = Cursors.Default
        Else
            System.Diagnostics.Process.Start(mstrReportUrl)
            Me.Close()
        End If


    End Sub

    Private Sub GenerateUrl()
        If WEB_MFLL_PLATFORM_REPORT.Trim.Length > 0 Then
            mstrReportUrl = WEB_MFLL_PLATFORM_REPORT
            If WEB_MFLL_PLATFORM_REPORT_PARAM1.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & WEB_MFLL_PLATFORM_REPORT_PARAM1
                mstrReportUrl = mstrReportUrl & "=" & gobjUtilityLoginDetails.LoginKeyValue
            End If
            If WEB_MFLL_PLATFORM_REPORT_PARAM2.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & WEB_MFLL_PLATFORM_REPORT_PARAM2
                ' The trade code is sent with a leading 'T', so code '42' becomes '=T42'. PARAM3
                ' below adds a bare name with no value.
                mstrReportUrl = mstrReportUrl & "=" & "T" & gstrExchLimitTrdCd
            End If

            If WEB_MFLL_PLATFORM_REPORT_PARAM3.Trim <> "" Then
                mstrReportUrl = mstrReportUrl & WEB_MFLL_PLATFORM_REPORT_PARAM3
            End If
        Else
            CommonDialog.MyMessage.Show("Mandatory Parameter 'URL' Missing.", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If

    End Sub

    Private Sub frmMutualFundPlatform_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = 27 Then
            Me.Close()
        End If
    End Sub
End Class
