Namespace OrderEntry
Partial Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Friend WithEvents txtVolume As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveModifiedOrder As System.Windows.Forms.Button
    Friend WithEvents pnlISSOR As GUI.cmpPanel
    Friend WithEvents chkIsSOR As GUI.cmpCheckbox
    Friend WithEvents pnlBlockDeal As GUI.cmpPanel
    Friend WithEvents ChkBlockDeal As GUI.cmpCheckbox
    Friend WithEvents pnlDMA_Brokers As GUI.cmpPanel
    Friend WithEvents cboDMABrokers As GUI.cmpCombobox
    Friend WithEvents lblDMABrokers As GUI.cmpLabel
    Friend WithEvents txtSymbolNse As GUI.AutoCompleteTextBox
    Friend WithEvents btnSaveOrder As System.Windows.Forms.Button

End Class
End Namespace
