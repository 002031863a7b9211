' Declares the fields of frmSecurity, a form derived from GUI.cmpForm. It has no methods: private
' working state comes first, then the designer region's Friend WithEvents controls. The state
' fields hold two record helpers, the loaded security and exchange ids, a selected-column index,
' three helper objects, the add and edit flags, and the calling form, and all start at their type
' defaults. The controls form a find area (symbol, company name, series, a result list and find
' buttons), a tab control with three tab pages, and groups of inputs named with SC, NSC and BSC
' prefixes, each input usually paired with a label of the same suffix. Option Explicit On makes
' any undeclared name a compile error, so a misspelled field name fails to build instead of
' silently creating a new variable.
Option Explicit On
Imports GUI
Imports Utilities
Imports SearchFunctions
Imports Constants

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Class-level Dim fields are Private. Object fields like this one stay Nothing until something
    ''' assigns them.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' A second RecordHelper kept apart from mobjRecordHelper; the two start as Nothing
    ''' independently, so assigning one leaves the other unset and each must be created before use.
    ''' </summary>
    Dim mobjRecordHelper1 As RecordSplitter.RecordHelper
    ''' <summary>
    ''' This starts at 0 until a security is loaded, so code that reads it earlier sees 0 rather
    ''' than an empty value. It is a 64-bit Long, so copying it into an Integer overflows for ids
    ''' above Integer.MaxValue.
    ''' </summary>
    Dim mlngSecurityId As Long
    ''' <summary>
    ''' This starts at 0 until an exchange is assigned.
    ''' </summary>
    Dim mintExchangeID As Integer
    ''' <summary>
    ''' The selected column starts at 0, which is also the index of a ListView's first column, so
    ''' the default value cannot be told apart from a real choice of the first column.
    ''' </summary>
    Private mintselectedcol As Integer
    ''' <summary>
    ''' Like the record helpers, these three helper fields start as Nothing, so calling a member on
    ''' one before it is assigned throws NullReferenceException. Private here gives the same access
    ''' as Dim on the fields above.
    ''' </summary>
    Private mobjGetDataForStock As DataForStocks.GetDataForStocks
    Private mobjUtilityScrip As UtilitiesHelper.UtilityScript
    Private mobjUitlityEMS As UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Both flags start False. They are separate Booleans, so nothing in their declaration stops
    ''' them from being True at the same time.
    ''' </summary>
    Private flgAdd As Boolean
    Private flgEdit As Boolean
    ''' <summary>
    ''' This is declared As Object, so members called on it are not checked at compile time. Such
    ''' calls compile only with Option Strict Off, and a missing member fails at run time instead.
    ''' </summary>
    Private mobjCallingForm As Object

#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These control fields belong to the designer region and are rewritten when the form is edited
    ''' in the designer. A Handles clause anywhere in this partial class can attach only to fields
    ''' declared WithEvents, so removing the keyword stops those handlers from compiling.
    ''' </summary>
    Friend WithEvents pnlFindSecurity As GUI.cmpPanel
    ''' <summary>
    ''' Friend makes every control field reachable from any code in the same assembly, not only from
    ''' this form, so renaming or retyping one can break callers outside the class.
    ''' </summary>
    Friend WithEvents tabSecurity As GUI.cmpTabControl
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtCompanyName As GUI.cmpTextbox
    ''' <summary>
    ''' txtSymbol is the only text input typed GUI.AutoCompleteTextBox rather than GUI.cmpTextbox,
    ''' so code that treats the find inputs as one type cannot include it without a cast.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents tapSecurity As GUI.cmpTabPage
    Friend WithEvents tapNSESecurity As GUI.cmpTabPage
    Friend WithEvents tapZALVITROSecurity As GUI.cmpTabPage
    ''' <summary>
    ''' btnFindSymbol and btnFind are distinct buttons, so each Click needs its own handler or a
    ''' Handles clause that lists both.
    ''' </summary>
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    ''' <summary>
    ''' DateTimePicker.Value always holds a DateTime, so this control cannot show an empty date by
    ''' itself. A blank value can be told apart only through Checked when ShowCheckBox is on.
    ''' </summary>
    Friend WithEvents dtpSCField2 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Of the four numbered SC field slots, slot 2 is the DateTimePicker dtpSCField2 declared
    ''' above, while slots 1, 3 and 4 are text boxes, so code that walks the slots by number must
    ''' read slot 2 as a DateTime and the others as text.
    ''' </summary>
    Friend WithEvents txtSCField1 As GUI.cmpTextbox
    Friend WithEvents txtSCField4 As GUI.cmpTextbox
    Friend WithEvents txtSCField3 As GUI.cmpTextbox
    Friend WithEvents txtSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCBuyBack As GUI.cmpTextbox
    Friend WithEvents txtSCCompanyName As GUI.cmpTextbox
    Friend WithEvents txtSCCorporateAction As GUI.cmpTextbox
    Friend WithEvents txtSCSymbol As GUI.cmpTextbox
    ''' <summary>
    ''' Each SC label shares its suffix with the input it names, for example lblSCField3 with
    ''' txtSCField3, so renaming one side without the other breaks that pairing by name.
    ''' </summary>
    Friend WithEvents lblSCField4 As GUI.cmpLabel
    Friend WithEvents lblSCField3 As GUI.cmpLabel
    Friend WithEvents lblSCField2 As GUI.cmpLabel
    Friend WithEvents lblSCField1 As GUI.cmpLabel
    Friend WithEvents lblEndDate As GUI.cmpLabel
    Friend WithEvents lblStartDate As GUI.cmpLabel
    ''' <summary>
    ''' The five permission checkboxes beside grpSCPermissions are independent controls, so any
    ''' combination of them, including none, can be set at once.
    ''' </summary>
    Friend WithEvents grpSCPermissions As GUI.cmpGroupBox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblBuyBack As GUI.cmpLabel
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents lblSCSeries As GUI.cmpLabel
    Friend WithEvents lblSCSymbol As GUI.cmpLabel
    ''' <summary>
    ''' The corporate-action start and end dates are separate pickers, and neither control enforces
    ''' that the start comes before the end. Each Value must stay within that picker's MinDate and
    ''' MaxDate, otherwise setting it throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpSCCAEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSCCAStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSecCompanyName As GUI.cmpLabel
    Friend WithEvents btnEditSecurity As GUI.cmpButton
    Friend WithEvents btnAddSecurity As GUI.cmpButton
    Friend WithEvents txtSeries As GUI.cmpTextbox
    ''' <summary>
    ''' A Windows Forms Splitter resizes only the control docked just before it in docking order and
    ''' has no effect unless it is docked itself, so changing the Dock or z-order of neighbouring
    ''' controls changes what it resizes.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedSecurity As GUI.cmpButton
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnSaveSecurity As GUI.cmpButton
    Friend WithEvents btnCancelSecurity As GUI.cmpButton
    ''' <summary>
    ''' The NSC inputs are cmpTextbox controls alongside a parallel set of cmpCheckbox controls.
    ''' Numeric-looking values such as issued capital, tick size or freeze percent come from text
    ''' inputs, so any arithmetic on them needs explicit parsing that handles empty or non-numeric
    ''' entries.
    ''' </summary>
    Friend WithEvents txtNSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents chkNSCFaceValue As GUI.cmpCheckbox
    Friend WithEvents chkNSCEGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCAGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCInterest As GUI.cmpCheckbox
    Friend WithEvents chkNSCBonus As GUI.cmpCheckbox
    Friend WithEvents chkNSCRights As GUI.cmpCheckbox
    Friend WithEvents chkNSCDividend As GUI.cmpCheckbox
    Friend WithEvents chkNSCParticipateInIndex As GUI.cmpCheckbox
    Friend WithEvents chkNSCAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCDeleteFlag As GUI.cmpCheckbox
    Friend WithEvents txtNSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNSCSCID As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNSCRemarks As GUI.cmpTextbox
    Friend WithEvents txtNSCEligibilityIndicators As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNSCInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNSCBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNSCName As GUI.cmpTextbox
    Friend WithEvents txtNSCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNSCFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNSCAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNSCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNSCNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNSCOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCPurpose As GUI.cmpTextbox
    Friend WithEvents txtNSCWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNSCToken As GUI.cmpTextbox
    Friend WithEvents chkNSCMinimumFill As GUI.cmpCheckbox
    Friend WithEvents chkNSCAON As GUI.cmpCheckbox
    Friend WithEvents cboNSCInstrumentType As GUI.cmpButton
    Friend WithEvents lblNSCPurpose As GUI.cmpLabel
    Friend WithEvents lblNSCToken As GUI.cmpLabel
    Friend WithEvents lblNSCSymbol As GUI.cmpLabel
    Friend WithEvents lblNSCSeries As GUI.cmpLabel
    Friend WithEvents lblNSCInstrumentType As GUI.cmpLabel
    Friend WithEvents lblNSCPermittedToTrade As GUI.cmpLabel
    Friend WithEvents lblNSCIssuedCapital As GUI.cmpLabel
    Friend WithEvents lblNSCWarningPercent As GUI.cmpLabel
    Friend WithEvents lblNSCFreezePercent As GUI.cmpLabel
    Friend WithEvents lblNSCCreditRating As GUI.cmpLabel
    Friend WithEvents lblNSCNormalStatus As GUI.cmpLabel
    Friend WithEvents lblNSCOddlotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCSpotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCAuctionStatus As GUI.cmpLabel
    Friend WithEvents lblNSCIssueRate As GUI.cmpLabel
    Friend WithEvents lblNSCIssueStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCInterestPayment As GUI.cmpLabel
    Friend WithEvents lblNSCIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents lblNSCBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents lblNSCTickSize As GUI.cmpLabel
    Friend WithEvents lblNSCName As GUI.cmpLabel
    Friend WithEvents lblNSCListingDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpulsionDate As GUI.cmpLabel
    Friend WithEvents lblNSCReAdmissionDate As GUI.cmpLabel
    Friend WithEvents lblNSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCEligibilityIndicators As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCRemarks As GUI.cmpLabel
    Friend WithEvents lblNSCSCID As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD1 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD4 As GUI.cmpLabel
    ''' <summary>
    ''' The BSC spot and non-disclosure date labels pair with txtBSC text boxes of the same suffix
    ''' declared further down, not with date pickers.
    ''' </summary>
    Friend WithEvents lblBSCSpotEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCSpotStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureStartDate As GUI.cmpLabel
    Friend WithEvents txtBSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents lblBSCFIELD4 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblBSCFaceValue As GUI.cmpLabel
    Friend WithEvents lblBSCRating As GUI.cmpLabel
    Friend WithEvents lblBSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCDividendFinancialYear As GUI.cmpLabel
    Friend WithEvents lblBSCISIN As GUI.cmpLabel
    Friend WithEvents lblBSCExDateD As GUI.cmpLabel
    Friend WithEvents lblBSCExDateB As GUI.cmpLabel
    Friend WithEvents lblBSCExDateR As GUI.cmpLabel
    Friend WithEvents lblBSCBitWiseInfo As GUI.cmpLabel
    Friend WithEvents lblBSCSellSpecificationMargin As GUI.cmpLabel
    Friend WithEvents lblBSCBuySpecificationMargin As GUI.cmpLabel
    Friend WithEvents lblBSCGroupName As GUI.cmpLabel
    Friend WithEvents lblBSCScriptName As GUI.cmpLabel
    ''' <summary>
    ''' lblBSCSciptId is spelled as it stands while its input is txtBSCScriptId, so a search for
    ''' matching suffixes misses this pair.
    ''' </summary>
    Friend WithEvents lblBSCSciptId As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilitySellMargin As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilityBuyMargin As GUI.cmpLabel
    Friend WithEvents lblBSCBoardLot As GUI.cmpLabel
    Friend WithEvents lblBSCScripCode As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD1 As GUI.cmpLabel
    Friend WithEvents txtBSCFaceValue As GUI.cmpTextbox
    Friend WithEvents txtBSCRating As GUI.cmpTextbox
    Friend WithEvents txtBSCDividendFinancialYear As GUI.cmpTextbox
    Friend WithEvents txtBSCISIN As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateD As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateB As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateR As GUI.cmpTextbox
    Friend WithEvents txtBSCBitWiseInfo As GUI.cmpTextbox
    Friend WithEvents txtBSCDividend As GUI.cmpTextbox
    Friend WithEvents txtBSCSellSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCBuySpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCGroupName As GUI.cmpTextbox
    Friend WithEvents txtBSCScriptName As GUI.cmpTextbox
    Friend WithEvents txtBSCAdditionalVolatilitySellMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCAdditionalVolatilityBuyMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCBoardLot As GUI.cmpTextbox
    Friend WithEvents txtBSCScripCode As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD1 As GUI.cmpTextbox
    ''' <summary>
    ''' BSC flags such as the margin and volatility flags are checkboxes, while the margin amounts
    ''' are separate text boxes, so a flag and its amount can disagree unless code keeps them in
    ''' step.
    ''' </summary>
    Friend WithEvents chkBSCSuspendedStatus As GUI.cmpCheckbox
    Friend WithEvents chkBSCNonDisclosureFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCAdditionalVolatilityFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCBroadCast As GUI.cmpCheckbox
    Friend WithEvents chkBSCBuyMarginFlag As GUI.cmpCheckbox
    Friend WithEvents chkBSCSellMarginFlag As GUI.cmpCheckbox
    Friend WithEvents btnZALVITROMapping As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    ''' <summary>
    ''' ListView.SelectedItems is empty when nothing is selected, so reading item 0 without checking
    ''' Count throws.
    ''' </summary>
    Friend WithEvents lvwSecurity As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblCompanyName As GUI.cmpLabel
    Friend WithEvents btnClose As GUI.cmpButton
    ''' <summary>
    ''' txtSCID and txtSCROWSTATE are text inputs, separate from the Long field mlngSecurityId, so
    ''' an id shown here and the id held in that field are two values that can differ and need
    ''' converting between string and Long.
    ''' </summary>
    Friend WithEvents txtSCID As GUI.cmpTextbox
    Friend WithEvents txtSCROWSTATE As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNSCSeries As GUI.cmpTextbox
    Friend WithEvents txtNSCPermittedToTrade As GUI.cmpTextbox
    ''' <summary>
    ''' The NSC dates are text boxes rather than DateTimePickers, unlike the SC dates, so they can
    ''' be left blank but carry no date type, and parsing them must handle empty and malformed text.
    ''' </summary>
    Friend WithEvents txtNSCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNSCListingDate As GUI.cmpTextbox
    Friend WithEvents txtNSCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpulsionDate As GUI.cmpTextbox
    ''' <summary>
    ''' The BSC dates are text boxes as well, so the form mixes picker-based SC dates with
    ''' text-based NSC and BSC dates, and code copying dates between groups must convert.
    ''' </summary>
    Friend WithEvents txtBSCNonDisclosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtBSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCSpotStartDate As GUI.cmpTextbox
    Friend WithEvents txtBSCNonDisclosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtBSCScriptId As GUI.cmpTextbox
    Friend WithEvents lblNSCFaceValue As GUI.cmpLabel
    ''' <summary>
    ''' Face value has both this text box and the checkbox chkNSCFaceValue above, so the two are
    ''' read and set separately.
    ''' </summary>
    Friend WithEvents txtNSCFaceValue As GUI.cmpTextbox
    Friend WithEvents txtNSCInstrumentType As GUI.cmpTextbox
    ''' <summary>
    ''' pnlAllControls is declared last, but field order in the class has no effect on layout or
    ''' z-order; those follow the order in which controls are added to their parents.
    ''' </summary>
    Friend WithEvents pnlAllControls As GUI.cmpPanel
#End Region

End Class
