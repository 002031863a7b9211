Imports Infrastructure
Imports Constants

''' <summary>
''' The exchange's technical chart page of a ZALVITRO equity scrip, shown in the embedded browser
''' (or the system browser when OpenReportsInBrowser is set). The address is the "Technical
''' Report" link of frmCorporateInfo.
''' </summary>
Public Class frmZALVITROCharts

    Private mstrSymbol As String = ""
    Private mstrScripCode As String = ""
    Private mblnOpenReportsInBrowser As Boolean

    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = If(value, "")
            Me.MyText = "Chart - " & mstrSymbol
        End Set
    End Property

    Public Property ScripCode() As String
        Get
            Return mstrScripCode
        End Get
        Set(ByVal value As String)
            mstrScripCode = If(value, "")
        End Set
    End Property

    Private Sub frmZALVITROCharts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objAppSettings As New System.Configuration.AppSettingsReader
        Try
            mblnOpenReportsInBrowser = CBool(objAppSettings.GetValue("OpenReportsInBrowser", GetType(Boolean)))
        Catch objException As Exception
            Logger.WriteLog("There was some error fetching OpenReportsInBrowser from config file from frmZALVITROCharts" & objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the chart page of the scrip set in Symbol and ScripCode.
    ''' </summary>
    Public Sub OpenReport()
        Dim lstrUrl As String
        Try
            ' The link is built from the key "scrip^exchange^market" of a ZALVITRO equity scrip.
            lstrUrl = frmCorporateInfo.GetCorporateActionLink("Technical Report", CInt(General.EX_ZALVITRO_VALUE), mstrSymbol, mstrScripCode & "^" & General.EX_ZALVITRO_VALUE & "^" & General.SELRANEX_EQUITY_VALUE)
            If lstrUrl.Length = 0 Then
                CommonDialog.MyMessage.Show("No chart is available for " & mstrSymbol & ".", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Me.Close()
                Exit Sub
            End If
            If mblnOpenReportsInBrowser Then
                Diagnostics.Process.Start(lstrUrl)
                Me.Close()
            Else
                Me.Cursor = Cursors.WaitCursor
                ctlWebBrowser.Navigate(lstrUrl)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmZALVITROCharts.OpenReport : " & ex.Message)
        End Try
    End Sub

    Private Sub frmZALVITROCharts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

End Class
