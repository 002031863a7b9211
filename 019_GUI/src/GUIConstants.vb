' GUI.Constants: the window title, registration text and the report-page addresses that the
' report forms build their URLs from. A report whose base address is blank is served by the
' current server (HTTPHelper.ServerCurrent); every PARAM value carries its own "?" or "&".
Public Class Constants

    Public Const MY_TITLE As String = "Trading Client"
    Public Const SEBI_REG_NO As String = "INZ000000000"

    ' Admin and client reports: blank base address, then login key and user id.
    Public Const WEB_ADMIN_REPORT As String = ""
    Public Const WEB_ADMIN_REPORT_PARAM1 As String = "/AdminReport?LoginKey="
    Public Const WEB_ADMIN_REPORT_PARAM2 As String = "&UserId="
    Public Const WEB_CLIENT_REPORT As String = ""
    Public Const WEB_CLIENT_REPORT_PARAM1 As String = "/ClientReport?LoginKey="
    Public Const WEB_CLIENT_REPORT_PARAM2 As String = "&UserId="

    ' Pay-out report: login key, user id, back-office id.
    Public Const WEB_PAYOUT_REPORT As String = ""
    Public Const WEB_PAYOUT_REPORT_PARAM2 As String = "/PayOutReport?LoginKey="
    Public Const WEB_PAYOUT_REPORT_PARAM3 As String = "&UserId="
    Public Const WEB_PAYOUT_REPORT_PARAM4 As String = "&BackOfficeId="
    Public Const WEB_DAILY_REPORT_PARAM4 As String = "&BackOfficeId="

    ' Portfolio report: fixed values, then login key, user id, back-office id.
    Public Const WEB_PORTFOLIO_REPORT As String = ""
    Public Const WEB_PORTFOLIO_REPORT_PARAM1_VALUES As String = "/PortfolioReport?Report=Portfolio"
    Public Const WEB_PORTFOLIO_REPORT_PARAM2 As String = "&LoginKey="
    Public Const WEB_PORTFOLIO_REPORT_PARAM3 As String = "&UserId="
    Public Const WEB_PORTFOLIO_REPORT_PARAM4 As String = "&BackOfficeId="

    ' Bank transaction report and DP transfer: path after the current server, then back-office
    ' id, login key and user type.
    Public Const WEB_BANK_TRANSACTION_REPORT As String = "BankTransactionReport"
    Public Const WEB_BANKTRANSACTION_REPORT_PARAM1 As String = "?"
    Public Const WEB_BANKTRANSACTION_REPORT_PARAM2 As String = "BackOfficeId="
    Public Const WEB_BANKTRANSACTION_REPORT_PARAM3 As String = "&LoginKey="
    Public Const WEB_BANKTRANSACTION_REPORT_PARAM4 As String = "&UserType="
    Public Const WEB_DP_TRANSFER As String = "DPTransfer"
    Public Const WEB_DP_TRANSFER_PARAM1 As String = "?"
    Public Const WEB_DP_TRANSFER_PARAM2 As String = "BackOfficeId="
    Public Const WEB_DP_TRANSFER_PARAM3 As String = "&LoginKey="
    Public Const WEB_DP_TRANSFER_PARAM4 As String = "&UserType="

    ' Fund and stock pages: path after the current server, followed by the login key.
    Public Const WEB_ELRANIX_FUNDS As String = "Funds?LoginKey="
    Public Const WEB_ELRANIX_STOCKS As String = "Stocks?LoginKey="

    ' Mutual-fund platform pages: full base address (kept on this machine), then named
    ' parameters to which the callers add "=" and the value.
    Public Const WEB_MF_PLATFORM_REPORT As String = "http://127.0.0.1/MFPlatform"
    Public Const WEB_MF_PLATFORM_REPORT_PARAM1 As String = "?LoginKey"
    Public Const WEB_MF_PLATFORM_REPORT_PARAM2 As String = "&TraderCode"
    Public Const WEB_MF_PLATFORM_REPORT_PARAM3 As String = "&Mode"
    Public Const WEB_MFLL_PLATFORM_REPORT As String = "http://127.0.0.1/MFPlatformLeasedLine"
    Public Const WEB_MFLL_PLATFORM_REPORT_PARAM1 As String = "?LoginKey"
    Public Const WEB_MFLL_PLATFORM_REPORT_PARAM2 As String = "&TraderCode"
    Public Const WEB_MFLL_PLATFORM_REPORT_PARAM3 As String = "&Mode"
    Public Const WEB_HISTORY_REPORT_PARAM3 As String = "&Mode=History"

    ' Mutual-fund order report: full address, then login key, login id and user id.
    Public Const WEB_STARMF_REPORT As String = "http://127.0.0.1/MFOrderReport"
    Public Const WEB_STARMF_REPORT_PARAM1 As String = "?LoginKey="
    Public Const WEB_STARMF_REPORT_PARAM2 As String = "&LoginId="
    Public Const WEB_STARMF_REPORT_PARAM3 As String = "&UserId="

    ' Code inside Namespace GUI finds this class before the Constants namespace, so
    ' Constants.General.X from there reaches the shared General through this class.
    Public Class General
        Inherits Global.Constants.General
    End Class

End Class
