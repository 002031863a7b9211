Imports Xunit

''' <summary>The Admin menu's user licence list and pin mailer, opened from the main window's menu against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class AdminScreensTests

    ''' <summary>User Licence lists the stand-in's users, the admin's own licence in use, read only (no Add or Edit).</summary>
    <Fact>
    Public Sub UserLicenceListsTheUsersAndTheLicenceInUse()
        AdminMenuTests.InMainWindow(
            Sub(lfrmMain)
                Dim lfrmLicence As frmUserLicence = AdminMenuTests.Menu(Of frmUserLicence)(lfrmMain, "UserLicence")
                Assert.DoesNotContain(AdminTests.AllControls(lfrmLicence), Function(c) c.Visible AndAlso (c.Text = "&Add" OrElse c.Text = "&Edit"))
                Dim lobjRecords As List(Of Dictionary(Of String, String)) = lfrmLicence.ctlListUserLicence.Records
                Assert.Contains(lobjRecords, Function(r) r("LoginId") = "trader2" AndAlso r("BackofficeId") = "CL0002")
                Assert.NotEqual("0", lobjRecords.Single(Function(r) r("LoginId") = "admin")("LoginsInUse"))
            End Sub)
    End Sub

    ''' <summary>Pin Mailer's View reports the users whose login id starts with the one given, with their passwords.</summary>
    <Fact>
    Public Sub PinMailerReportsTheUsersOfTheLoginIdGiven()
        AdminMenuTests.InMainWindow(
            Sub(lfrmMain)
                Dim lfrmMailer As ElreLio.frmreports = AdminMenuTests.Menu(Of ElreLio.frmreports)(lfrmMain, "PinMailer")
                lfrmMailer.Controls.Find("txtLoginId", True)(0).Text = "trader"
                CType(lfrmMailer.Controls.Find("Cmpbtnview", True)(0), Button).PerformClick()
                Dim lobjViewer As Microsoft.Reporting.WinForms.ReportViewer = CType(lfrmMailer.Controls.Find("ReportViewer1", True)(0), Microsoft.Reporting.WinForms.ReportViewer)
                Dim lobjRows As DataTable = CType(lobjViewer.LocalReport.DataSources.Single().Value, DataTable)
                Assert.Equal({"trader1", "trader2"}, lobjRows.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Usloginid"))).ToArray)
                Assert.Equal("trade123", lobjRows.Rows(0)("Password"))
                Assert.StartsWith("First Trader", CStr(lobjRows.Rows(0)("Firstname")))
            End Sub)
    End Sub
End Class
