' Declares the ribbon parts of a WPF user control as Friend WithEvents fields: application menu
' items, split menu items, six ribbon buttons, and nine ribbon tabs, each declared directly before
' the ribbon group that goes with it. Because the class is Partial, other parts of UserControl1
' can attach handlers to these fields with Handles clauses, and WithEvents moves those handlers to
' any new object assigned to a field. Each field holds Nothing until something assigns it, so a
' member call through a field before then throws a NullReferenceException. Friend access lets any
' code in the same assembly read, replace or change these controls directly.
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    Friend WithEvents mntAdminRolesAndActions As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminRolesAndUsers As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminDownloadReports As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntAdminBankTransactions As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminDepositTransactions As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminUserPayout As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminDPRelease As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminPaymentRelease As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminAddDMATAccountNumber As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminAddUserBankDetails As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminMaintainBankAccount As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminMaintainDPAccount As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminViewClientMasters As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminStatus As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminExchangeReports As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminExchangeLimit As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntAdminWelcomeLetter As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntTools As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntToolsTransferFunds As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsDPTransfer As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsUserSettings As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsKeyMapping As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntToolsAddMapping As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsListMapping As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsChangePassword As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntToolsLoginPassword As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsChangeTransactionPassword As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsAuthenticationImage As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsDownload As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntToolsDownloadOrders As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsDownloadTrades As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsDownloadMasters As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsDownloadClientMaster As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsLDBSummary As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsVersion As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntToolsDownloadUpdates As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsRollBackVersion As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsExport As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsELRANIXFunds As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntToolsELRANIXStocks As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntUsefulLinks As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntUsefullLinksCorporateInformation As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntUsefullLinksAddNewLink As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntUsefullLinksRemoveSelectedLink As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntWindow As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntHelp As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents mntHelpAbout As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpFeedback As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpTellAFriend As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpReleaseNote As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpContactUs As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpHelpManual As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpSpredHelp As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mntHelpProductHelp As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents rbtnlock As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rbtnreconnect As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rbtdisconnect As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rbtnLogOut As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rbtnminimize As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents rbtnExit As Microsoft.Windows.Controls.Ribbon.RibbonButton

    Friend WithEvents tabQuickAccess As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgQuickAccess As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabFile As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgFile As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabView As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgView As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabMarketEye As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgMarketEye As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabVELROREN As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgVELROREN As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabAts As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgAts As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabAdmin As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgAdmin As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabEmployee As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgEmployee As Microsoft.Windows.Controls.Ribbon.RibbonGroup
    Friend WithEvents tabTools As Microsoft.Windows.Controls.Ribbon.RibbonTab
    Friend WithEvents rgTools As Microsoft.Windows.Controls.Ribbon.RibbonGroup

End Class
