Imports GUI

Partial Class frmUserSettings
    Inherits GUI.cmpForm

    Friend WithEvents Label1 As cmpLabel
    Friend WithEvents lblGridFill As System.Windows.Forms.Label
    Friend WithEvents lblGridBG_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblGridBG_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents grpUpColors As cmpGroupBox
    Friend WithEvents lblUpOnlyFont As System.Windows.Forms.Label
    Friend WithEvents lblUpFill As System.Windows.Forms.Label
    Friend WithEvents lblUp_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleUpOnlyFont As cmpLabel
    Friend WithEvents lblTitleUpFill As cmpLabel
    Friend WithEvents lblUp_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblUp_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label3 As cmpLabel
    Friend WithEvents Label4 As cmpLabel
    Friend WithEvents grpNoChange As cmpGroupBox
    Friend WithEvents lblNoChangeFill As System.Windows.Forms.Label
    Friend WithEvents lblNoChange_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleNoChangeOnlyFont As cmpLabel
    Friend WithEvents lblTitleNoChangeFill As cmpLabel
    Friend WithEvents lblNoChange_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblNoChange_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label7 As cmpLabel
    Friend WithEvents Label8 As cmpLabel
    Friend WithEvents lblNoChangeOnlyFont As System.Windows.Forms.Label
    Friend WithEvents grpDownColor As cmpGroupBox
    Friend WithEvents lblDownFill As System.Windows.Forms.Label
    Friend WithEvents lblDown_Font_FontColor As System.Windows.Forms.Label
    Friend WithEvents lblTitleDownOnlyFont As cmpLabel
    Friend WithEvents lblTitleDownFill As cmpLabel
    Friend WithEvents lblDown_Fill_ForeColor As System.Windows.Forms.Label
    Friend WithEvents lblDown_Fill_BackColor As System.Windows.Forms.Label
    Friend WithEvents Label5 As cmpLabel
    Friend WithEvents Label6 As cmpLabel
    Friend WithEvents lblDownOnlyFont As System.Windows.Forms.Label
    Friend WithEvents grpMarketWatchTicks As cmpGroupBox
    Friend WithEvents radMWFontColorOnly As cmpRadioButton
    Friend WithEvents radMWBackGroundColor As cmpRadioButton
    Friend WithEvents btnApplyDefaults As cmpButton
    Friend WithEvents tapMBPColor As cmpTabPage
    Friend WithEvents tapListColourSettings As cmpTabPage
    Friend WithEvents grpMBPForeColor As GUI.cmpGroupBox
    Friend WithEvents grpMBPBakColor As GUI.cmpGroupBox
    Friend WithEvents grpConfirmationMessage As GUI.cmpGroupBox
    Friend WithEvents grpTradeMessage As GUI.cmpGroupBox
    Friend WithEvents grpTradeTicker As GUI.cmpGroupBox
    Friend WithEvents lstFormName As System.Windows.Forms.ListBox
    Friend WithEvents tabColorCustomization As GUI.cmpTabControl
    Friend WithEvents ctlSplitter As System.Windows.Forms.Splitter
    Friend WithEvents chkShowOrderDetails As GUI.cmpCheckbox
    Friend WithEvents lblFocusSetOnControl As GUI.cmpLabel
    Friend WithEvents cboOrderEntryControls As GUI.cmpCombobox
    Friend WithEvents chkHideGridLines As GUI.cmpCheckbox
    Friend WithEvents lblMinOrderQuantity As GUI.cmpLabel
    Friend WithEvents txtMinOrderQuantity As GUI.cmpTextbox
    Friend WithEvents grpDefaultValues As GUI.cmpGroupBox
    Friend WithEvents txtDefaultDQ As cmpTextbox
    Friend WithEvents txtDefaultPrice As cmpTextbox
    Friend WithEvents txtDefaultQty As cmpTextbox
    Friend WithEvents grpOrderBounds As cmpGroupBox
    Friend WithEvents grpOrderConfirmation As cmpGroupBox
    Friend WithEvents chkConfirmationPopups As cmpCheckbox
    Friend WithEvents chkDefaultSelectProClient As cmpCheckbox
    Friend WithEvents chkRefreshMTM As cmpCheckbox
    Friend WithEvents chkFloatingIndices As cmpCheckbox
    Friend WithEvents chkSinglelinebroadcast As GUI.cmpCheckbox
    Friend WithEvents chkUseOrderDefaultDQ As cmpCheckbox
    Friend WithEvents chkUseOrderDefaultQuantity As cmpCheckbox
    Friend WithEvents chkUseOrderDefaultPrice As cmpCheckbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

    Friend WithEvents txtOrdKey1 As GUI.cmpTextbox
    Friend WithEvents lblOrdKey1 As GUI.cmpLabel
    Friend WithEvents txtOrdKey2 As GUI.cmpTextbox
    Friend WithEvents lblOrdKey2 As GUI.cmpLabel

    Friend WithEvents chkCustomOrdKeys As GUI.cmpCheckbox
    Friend WithEvents txtOrdAccPrefix As GUI.cmpTextbox
    Friend WithEvents chkOrdAccPrefix As GUI.cmpCheckbox


    Friend WithEvents chkOnlineMTM As cmpCheckbox

    Friend WithEvents chkUserDefaultProtectionPercentage As GUI.cmpCheckbox


End Class
