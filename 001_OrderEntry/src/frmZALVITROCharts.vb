Imports Infrastructure
Imports Constants

''' <summary>
''' The exchange's technical chart page of a ZALVITRO equity scrip, shown like the other web reports
''' (frmWebReport). The address is the "Technical Report" link of frmCorporateInfo.
''' </summary>
Public Class frmZALVITROCharts
    Inherits frmWebReport

    Private mstrSymbol As String = ""
    Private mstrScripCode As String = ""

    Public Sub New()
        MyBase.New()
        Me.MyText = "Chart"
        Me.Name = "frmZALVITROCharts"
        Me.Text = "Chart"
    End Sub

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

    ''' <summary>
    ''' Opens the chart page of the scrip set in Symbol and ScripCode.
    ''' </summary>
    Public Sub OpenReport()
        Dim lstrUrl As String
        Try
            ' The link is built from the key "id^exchange^market" of the ZALVITRO equity scrip, whose masters' id is found by its scrip code.
            Dim lobjSecurity As Utilities.IScript = gobjUtilityScript.GetScript(CInt(General.EX_ZALVITRO_VALUE), CInt(General.SELRANEX_EQUITY_VALUE), mstrScripCode, "")
            lstrUrl = If(lobjSecurity Is Nothing, "", frmCorporateInfo.GetCorporateActionLink("Technical Report", CInt(General.EX_ZALVITRO_VALUE), mstrSymbol, lobjSecurity.Id & "^" & General.EX_ZALVITRO_VALUE & "^" & General.SELRANEX_EQUITY_VALUE))
            If lstrUrl.Length = 0 Then
                CommonDialog.MyMessage.Show("No chart is available for " & mstrSymbol & ".", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                Me.Close()
                Exit Sub
            End If
            ShowReport(lstrUrl)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmZALVITROCharts.OpenReport : " & ex.Message)
        End Try
    End Sub

End Class
