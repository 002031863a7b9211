Imports Infrastructure

''' <summary>
''' The insurance web report, shown like the other web reports (frmWebReport). The caller gives the
''' full report address in ReportUrl.
''' </summary>
Public Class frmReportInsurance
    Inherits frmWebReport

    Private mstrReportUrl As String = ""

    Public Sub New()
        MyBase.New()
        Me.MyText = "Insurance"
        Me.Name = "frmReportInsurance"
        Me.Text = "Insurance"
    End Sub

    Public Property ReportUrl() As String
        Get
            Return mstrReportUrl
        End Get
        Set(ByVal value As String)
            mstrReportUrl = If(value, "")
        End Set
    End Property

    Public Sub OpenReport()
        If mstrReportUrl.Trim.Length = 0 Then Exit Sub
        Try
            ShowReport(mstrReportUrl)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Logger.WriteLog("frmReportInsurance.OpenReport : " & ex.Message)
        End Try
    End Sub

End Class
