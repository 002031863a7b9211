Partial Class frmContractNseCurrency
    Inherits GUI.cmpForm


    Friend WithEvents txtNSECorporatePurposeIntrestDividend As GUI.cmpTextbox
    Friend WithEvents txtNCCEligibilityNormalMarket As GUI.cmpTextbox
    Friend WithEvents txtNCCAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCWarningQty As GUI.cmpTextbox
    Friend WithEvents txtNCCVolFreezeQty As GUI.cmpTextbox
    Friend WithEvents txtNCCBoardLotQty As GUI.cmpTextbox
    Friend WithEvents txtNCCUnderlyingAssetSymbol As GUI.cmpTextbox
    Friend WithEvents NCCAdmissionDate As GUI.cmpLabel
End Class
