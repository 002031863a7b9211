Imports Xunit

''' <summary>The mutual fund jobs of the File menu against the trading-server stand-in.</summary>
<Collection("TradingServer")>
Public Class FundJobsTests

    ''' <summary>File > Mutual Fund > Purchase / Redeem opens the platform's page for the session: its address with the login key, trader code and mode.</summary>
    <Fact>
    Public Sub PurchaseRedeemOpensThePlatformPage()
        Dim lfrmMain As frmMDI = StartTests.OpenMainWindow("trader1", "trade123")
        Try
            OrderEntryTests.ClickMenu(lfrmMain, "PurchaseRedeem")
            Dim lfrmPlatform As frmMutualFundPlatform = ATSJobsTests.OpenForm(Of frmMutualFundPlatform)()
            Dim lstrAddress As String = lfrmPlatform.ctlWebBrowser.Controls(0).Text
            Assert.StartsWith(GUI.Constants.WEB_MF_PLATFORM_REPORT & "?LoginKey=", lstrAddress)
            Assert.EndsWith("&TraderCode=T" & modMDI.gstrExchLimitTrdCd & "&Mode", lstrAddress)
        Finally
            StartTests.CloseMainWindow(lfrmMain)
        End Try
    End Sub

End Class
