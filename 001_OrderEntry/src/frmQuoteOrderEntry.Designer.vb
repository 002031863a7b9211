Partial Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    Friend WithEvents lblQuantityExecuted As System.Windows.Forms.Label
    Friend WithEvents lblQuantityPending As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingLots As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingLots As System.Windows.Forms.Label
    Friend WithEvents btnTrade As GUI.cmpButton
    Friend WithEvents btnOrderDetails As GUI.cmpButton
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents pnlName As GUI.cmpPanel
    Friend WithEvents pnlExSelranexLogin As GUI.cmpPanel
    Friend WithEvents lblConfirm As Label
    Friend WithEvents ctlUserControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents lblStatus As Label
    Friend WithEvents chkAutoUpgradeQuote As GUI.cmpCheckbox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
End Class
