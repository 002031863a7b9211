Partial Public Class frmPortfolioMapping
    Inherits GUI.cmpForm

    Friend WithEvents lblBestBuyPriceVal As GUI.cmpLabel
    Friend WithEvents lblBestSellPriceVal As GUI.cmpLabel
    Friend WithEvents btnFetchPortfolioDetails As GUI.cmpButton
    Friend WithEvents cboChoice As GUI.cmpCombobox
    Friend WithEvents txtClientCode As GUI.cmpTextbox
    Friend WithEvents lblClientCode As GUI.cmpLabel
    Friend WithEvents lblBestSellCalQtyVal As GUI.cmpLabel
    Friend WithEvents lblBestBuyCalQtyVal As GUI.cmpLabel
End Class
