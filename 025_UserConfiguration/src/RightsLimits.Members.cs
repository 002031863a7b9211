/*
 * Holds the state and logic of the rights and limits editor whose layout the designer part builds.
 * NewRecord clears the form for an add, and LoadRecord fills it from one list row keyed by column
 * name. GetValues turns the controls back into a field dictionary, ValidateValues checks them, and
 * btnSubmit_Click sends them through ConfigurationServer. mlngId is the shared state that chooses
 * between adding and editing, so NewRecord or LoadRecord should run before Submit. When
 * mobjUtilityEMS is set, exchange and market names are converted to ids on the way out and back
 * again on the way in.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace UserConfiguration
{
    /// <summary>
    /// The fields, host properties and server path of the rights and limits editor: a record is
    /// loaded from a row of the list reply, and Submit sends the edited record to AddRightsLimits
    /// (Id -1) or EditRightsLimits.
    /// </summary>
    public partial class RightsLimits : IConfigurationEditor
    {
        /// <summary>
        /// btnSubmit_Click picks this one while Id is still ADD_MODE and SERVLET_EDIT otherwise.
        /// </summary>
        public const string SERVLET_ADD = "AddRightsLimits";
        public const string SERVLET_EDIT = "EditRightsLimits";
        /// <summary>
        /// These names are the keys GetValues sends and the column names LoadRecord reads, so
        /// renaming one changes both the request and which reply column fills the control.
        /// </summary>
        public const string FIELD_LEVEL = "RLLevel";
        public const string FIELD_CATEGORY = "RLCategory";
        public const string FIELD_EXCHANGE = "RLExchange";
        public const string FIELD_MARKET = "RLMarket";
        public const string FIELD_SEGMENT = "RLSegment";
        public const string FIELD_INSTRUMENT_TYPE = "RLInstrumentType";
        public const string FIELD_ORDER_TYPE = "RLOrderType";
        public const string FIELD_SYMBOL = "RLSymbol";
        public const string FIELD_SERIES = "RLSeries";
        public const string FIELD_INSTRUMENT_NAME = "RLInstrumentName";
        public const string FIELD_EXPIRY_DATE = "RLExpiryDate";
        public const string FIELD_STRIKE_PRICE = "RLStrikePrice";
        public const string FIELD_OPTION_TYPE = "RLOptionType";
        public const string FIELD_MAX_ORDER_QUANTITY = "RLMaxOrderQuantity";

        private UtilitiesHelper.UtilityEMS mobjUtilityEMS;
        private UtilitiesHelper.UtilityScript mobjUtilityScript;
        private DataForStocks.GetDataForStocks mobjGetDataFromServer;
        private Form mobjCallingForm;
        private Form mobjGetControlParent;
        private ListRightLimits mobjListRightLimits;
        /// <summary>
        /// Starting in ADD_MODE makes a freshly built editor submit as an add, and GetValues leaves
        /// out the Id field for as long as it holds this value.
        /// </summary>
        private long mlngId = Constants.General.ADD_MODE;
        private int mintPreviousIndex = -1;
        private bool mblnProfileVisible;
        private bool mblnUseAcceptButton = true;
        private bool mblnUseCancelButton = true;
        /// <summary>
        /// True only while LoadRecord is filling the controls; its finally block clears it even
        /// when a setter throws.
        /// </summary>
        private bool mblnFillingOnEdit;
        private bool mblnIsMdiChild;

        /// <summary>The segments a limit can be set for; "ALL" first.</summary>
        private readonly string[] Product = { "ALL", "FUTURES", "OPTIONS" };
        /// <summary>The commodity instrument types a SPAN limit can be set for; index 0 is none in particular.</summary>
        private readonly string[] InstType = { "ALL", Constants.General.INSTRUMENT_TYPE_COMM_FUT_BLN, Constants.General.INSTRUMENT_TYPE_COMM_FUT_ENR, Constants.General.INSTRUMENT_TYPE_COMM_FUT_MET,
            Constants.General.INSTRUMENT_TYPE_COMM_OPT_BLN, Constants.General.INSTRUMENT_TYPE_COMM_OPT_ENR, Constants.General.INSTRUMENT_TYPE_COMM_OPT_MET };

        /// <summary>
        /// Set by NewRecord, by the ProfileName property and by the profile search, but GetValues
        /// does not include it.
        /// </summary>
        private string mstrProfileName = "";
        /// <summary>
        /// Each search form is created on first use and reused until it is disposed, so its
        /// SelectionFinished handler is attached once per form instance.
        /// </summary>
        private Search.frmUserSearch mobjUserSearch;
        private Search.frmProfileSearch mobjProfileSearch;

        public RightsLimits()
        {
            // Must run first: the fill calls below work on combo boxes that InitializeComponent
            // creates.
            InitializeComponent();
            FillUserProfileLevel(ref cboUserProfileLevel);
            FillProductCombo();
            FillInstTypeCombo();
        }

        /// <summary>The limit boxes by the field each is sent as.</summary>
        private Dictionary<string, Control> LimitFields()
        {
            // A new dictionary is built on each call. LoadRecord, GetValues and ValidateValues all
            // loop over it, so a limit box added here is loaded, sent and checked with no other
            // change.
            return new Dictionary<string, Control>
            {
                { FIELD_MAX_ORDER_QUANTITY, txtRLMaxOrderQuantity }, { "RLMaxOrderValue", txtRLMaxOrderValue },
                { "RLTotalOrderQuantity", txtRLTotalOrderQuantity }, { "RLTotalOrderValue", txtRLTotalOrderValue },
                { "RLTotalNetQuantity", txtRLTotalNetQuantity }, { "RLTurnoverLimit", txtRLTurnoverLimit },
                { "RLTradeTurnoverLimit", txtRLTradeTurnoverLimit }, { "RLGrossExposure", txtRLGrossExposure },
                { "RLNetExposure", txtRLNetExposure }, { "RLTotalBuyAmount", txtRLTotalBuyAmount },
                { "RLTotalSellAmount", txtRLTotalSellAmount }, { "RLBuyOutstandingAmount", txtRLBuyOutstandingAmount },
                { "RLSellOutstandingAmount", txtRLSellOutstandingAmount }
            };
        }

        #region Host properties

        public Form CallingForm { get { return mobjCallingForm; } set { mobjCallingForm = value; } }
        public Form GetParentForm { get { return mobjGetControlParent; } set { mobjGetControlParent = value; } }
        public string GetCallerName { get; set; }
        public long Id { get { return mlngId; } set { mlngId = value; } }
        public int Level { get; set; }
        public bool IsMdiChild { get { return mblnIsMdiChild; } set { mblnIsMdiChild = value; } }
        public ListRightLimits ListRightLimits { get { return mobjListRightLimits; } set { mobjListRightLimits = value; } }
        /// <summary>
        /// Assigning through the interface uses an as-cast, so a list of any type other than
        /// ListRightLimits is stored as null instead of throwing.
        /// </summary>
        public ConfigurationList HostList { get { return mobjListRightLimits; } set { mobjListRightLimits = value as ListRightLimits; } }
        /// <summary>
        /// Null becomes "", so the box never holds null text.
        /// </summary>
        public string ProfileId { get { return txtUSProfileId.Text; } set { txtUSProfileId.Text = value ?? ""; } }
        public string ProfileName { get { return mstrProfileName; } set { mstrProfileName = value ?? ""; } }
        /// <summary>
        /// The setter also shows or hides the whole user and profile panel along with storing the
        /// flag.
        /// </summary>
        public bool ProfileVisible { get { return mblnProfileVisible; } set { mblnProfileVisible = value; pnlProfile.Visible = value; } }
        public bool UseAcceptButton { get { return mblnUseAcceptButton; } set { mblnUseAcceptButton = value; } }
        public bool UseCancelButton { get { return mblnUseCancelButton; } set { mblnUseCancelButton = value; } }
        public Button GetAcceptButton { get { return btnSubmit; } }

        #endregion

        #region Record

        private string ExchangeValue()
        {
            // Without a utility object the trimmed combo text is sent as it is; with one, the text
            // is converted to the exchange id, which LoadRecord converts back with
            // GetExchangeString.
            return mobjUtilityEMS == null ? cboRLExchange.Text.Trim() : mobjUtilityEMS.GetExchangeId(cboRLExchange.Text.Trim());
        }

        private string MarketValue()
        {
            return mobjUtilityEMS == null ? cboRLMarket.Text.Trim() : mobjUtilityEMS.GetMarketId(cboRLMarket.Text.Trim());
        }

        /// <summary>
        /// Builds the product field from the list box selection, comparing case-insensitively.
        /// </summary>
        private string OrderTypes()
        {
            List<string> lobjTypes = new List<string>();
            foreach (object lobjItem in lbxRLOrderType.SelectedItems)
            {
                string lstrItem = Convert.ToString(lobjItem);
                // Each selected item whose text matches the intraday or delivery name adds that
                // type's value; any other item, "ALL" for example, adds nothing. With both
                // selected, the result is the two values joined by a comma in selection order, and
                // with none it is "".
                if (string.Equals(lstrItem, Constants.General.ORDER_TYPE_INTRADAY, StringComparison.OrdinalIgnoreCase)) lobjTypes.Add(Constants.General.ORDER_TYPE_INTRADAY_VALUE);
                else if (string.Equals(lstrItem, Constants.General.ORDER_TYPE_DELIVERY, StringComparison.OrdinalIgnoreCase)) lobjTypes.Add(Constants.General.ORDER_TYPE_DELIVERY_VALUE);
            }
            return string.Join(",", lobjTypes);
        }

        public void NewRecord(string pstrLoginId, string pstrBackofficeId, string pstrProfileId, string pstrProfileName)
        {
            // ResetControls takes its collection by ref, and a property cannot be passed by ref,
            // so Controls is first copied to a local.
            Control.ControlCollection pcolControls = Controls;
            // With pblnAll true the combos are also emptied, except the level combo, which the
            // call below sets.
            ResetControls(ref pcolControls, true);
            // Resetting Id makes the next submit an add even if a record was loaded before.
            mlngId = Constants.General.ADD_MODE;
            txtUSLOGINID.Text = pstrLoginId ?? "";
            txtUSBackOfficeId.Text = pstrBackofficeId ?? "";
            txtUSProfileId.Text = pstrProfileId ?? "";
            ProfileName = pstrProfileName;
            // The level is "1" when no profile id is given and "2" when one is.
            SetUserProfile(ref cboUserProfileLevel, string.IsNullOrEmpty(pstrProfileId) ? "1" : "2");
        }

        /// <summary>Shows a row of the list reply (by column name) for editing.</summary>
        public void LoadRecord(IDictionary<string, string> pobjRecord)
        {
            // A missing column and a null value both read as "", so the checks below compare
            // against "" and absent fields empty their boxes.
            Func<string, string> lobjValue = (pstrName) => { string lstrValue; return pobjRecord.TryGetValue(pstrName, out lstrValue) ? lstrValue ?? "" : ""; };
            long llngId;
            // An Id that is missing or does not parse falls back to ADD_MODE, so submitting that
            // row would add a new record.
            mlngId = long.TryParse(lobjValue(ConfigurationEditor.FIELD_ID), out llngId) ? llngId : Constants.General.ADD_MODE;
            mblnFillingOnEdit = true;
            try
            {
                // The level combo is changed only when the row carries a level; otherwise it keeps
                // its current value.
                if (lobjValue(FIELD_LEVEL) != "") SetUserProfile(ref cboUserProfileLevel, lobjValue(FIELD_LEVEL));
                txtUSLOGINID.Text = lobjValue(ConfigurationEditor.FIELD_LOGIN_ID);
                txtUSBackOfficeId.Text = lobjValue(ConfigurationEditor.FIELD_BACKOFFICE_ID);
                txtUSProfileId.Text = lobjValue(ConfigurationEditor.FIELD_PROFILE_ID);
                cboRLCategory.Text = lobjValue(FIELD_CATEGORY);
                string lstrExchange = lobjValue(FIELD_EXCHANGE), lstrMarket = lobjValue(FIELD_MARKET);
                // The reverse of ExchangeValue and MarketValue: stored ids become display names
                // when a utility object is present.
                cboRLExchange.Text = mobjUtilityEMS == null ? lstrExchange : mobjUtilityEMS.GetExchangeString(lstrExchange);
                cboRLMarket.Text = mobjUtilityEMS == null ? lstrMarket : mobjUtilityEMS.GetMarketString(lstrMarket);
                cboRLSegment.Text = lobjValue(FIELD_SEGMENT);
                cboRLCommInstType.Text = lobjValue(FIELD_INSTRUMENT_TYPE);
                // Clearing first stops products of the previously shown record from staying
                // selected.
                lbxRLOrderType.ClearSelected();
                // Each comma-separated value maps back to its display name; values matching
                // neither type are skipped.
                foreach (string lstrType in lobjValue(FIELD_ORDER_TYPE).Split(','))
                {
                    if (lstrType == Constants.General.ORDER_TYPE_INTRADAY_VALUE) SelectOrderType(Constants.General.ORDER_TYPE_INTRADAY);
                    else if (lstrType == Constants.General.ORDER_TYPE_DELIVERY_VALUE) SelectOrderType(Constants.General.ORDER_TYPE_DELIVERY);
                }
                txtRLSymbol.Text = lobjValue(FIELD_SYMBOL);
                txtRLSeries.Text = lobjValue(FIELD_SERIES);
                // The contract selector is filled only for rows that name an instrument, with its
                // events switched off while its five properties are set and switched back on
                // afterwards.
                if (lobjValue(FIELD_INSTRUMENT_NAME) != "")
                {
                    ctlContractSelector.DoNotFireAnyEvents = true;
                    ctlContractSelector.InstrumentName = lobjValue(FIELD_INSTRUMENT_NAME);
                    ctlContractSelector.Symbol = lobjValue(FIELD_SYMBOL);
                    ctlContractSelector.ExpiryDate = lobjValue(FIELD_EXPIRY_DATE);
                    ctlContractSelector.DisplayStrikePrice = lobjValue(FIELD_STRIKE_PRICE);
                    ctlContractSelector.OptionType = lobjValue(FIELD_OPTION_TYPE);
                    ctlContractSelector.DoNotFireAnyEvents = false;
                }
                // Limit boxes are filled by field name, and a column absent from the row empties
                // its box.
                foreach (KeyValuePair<string, Control> lobjField in LimitFields()) lobjField.Value.Text = lobjValue(lobjField.Key);
            }
            finally
            {
                mblnFillingOnEdit = false;
            }
        }

        private void SelectOrderType(string pstrType)
        {
            int lintIndex = lbxRLOrderType.Items.IndexOf(pstrType);
            // A product missing from the list is added, since Items.Add returns its new index, so
            // a stored type still shows as selected.
            if (lintIndex < 0) lintIndex = lbxRLOrderType.Items.Add(pstrType);
            lbxRLOrderType.SetSelected(lintIndex, true);
        }

        /// <summary>The record as edited: Id (when editing), the user or profile, what it limits and the limits.</summary>
        public Dictionary<string, string> GetValues()
        {
            Dictionary<string, string> lobjValues = new Dictionary<string, string>();
            // Id is sent only when editing, which is how an add request differs from an edit
            // request in its fields.
            if (mlngId != Constants.General.ADD_MODE) lobjValues[ConfigurationEditor.FIELD_ID] = mlngId.ToString();
            lobjValues[FIELD_LEVEL] = getUserProfile(ref cboUserProfileLevel);
            lobjValues[ConfigurationEditor.FIELD_LOGIN_ID] = txtUSLOGINID.Text.Trim();
            lobjValues[ConfigurationEditor.FIELD_BACKOFFICE_ID] = txtUSBackOfficeId.Text.Trim();
            lobjValues[ConfigurationEditor.FIELD_PROFILE_ID] = txtUSProfileId.Text.Trim();
            lobjValues[FIELD_CATEGORY] = cboRLCategory.Text.Trim();
            lobjValues[FIELD_EXCHANGE] = ExchangeValue();
            lobjValues[FIELD_MARKET] = MarketValue();
            lobjValues[FIELD_SEGMENT] = cboRLSegment.Text.Trim();
            lobjValues[FIELD_INSTRUMENT_TYPE] = cboRLCommInstType.Text.Trim();
            lobjValues[FIELD_ORDER_TYPE] = OrderTypes();
            // An enabled selector with a symbol wins over the typed symbol; otherwise the text box
            // is used.
            lobjValues[FIELD_SYMBOL] = ctlContractSelector.Enabled && ctlContractSelector.Symbol != "" ? ctlContractSelector.Symbol : txtRLSymbol.Text.Trim();
            lobjValues[FIELD_SERIES] = txtRLSeries.Text.Trim();
            // While the selector is disabled, all four contract fields are sent as "", whatever it
            // still holds.
            lobjValues[FIELD_INSTRUMENT_NAME] = ctlContractSelector.Enabled ? ctlContractSelector.InstrumentName : "";
            lobjValues[FIELD_EXPIRY_DATE] = ctlContractSelector.Enabled ? ctlContractSelector.ExpiryDate : "";
            lobjValues[FIELD_STRIKE_PRICE] = ctlContractSelector.Enabled ? ctlContractSelector.DisplayStrikePrice : "";
            lobjValues[FIELD_OPTION_TYPE] = ctlContractSelector.Enabled ? ctlContractSelector.OptionType : "";
            // Limits are sent as trimmed text and are not parsed here; ValidateValues is what
            // rejects bad numbers.
            foreach (KeyValuePair<string, Control> lobjField in LimitFields()) lobjValues[lobjField.Key] = lobjField.Value.Text.Trim();
            return lobjValues;
        }

        /// <summary>What stops the record being sent, or "" when it can be.</summary>
        public string ValidateValues()
        {
            // At least one of login id, back office id or profile id is needed. The checks run in
            // order and the first failure's message is returned.
            if (txtUSLOGINID.Text.Trim() == "" && txtUSBackOfficeId.Text.Trim() == "" && txtUSProfileId.Text.Trim() == "")
                return "Please select a user or a profile.";
            if (cboRLExchange.Text.Trim() == "") return "Please select the exchange.";
            if (cboRLMarket.Text.Trim() == "") return "Please select the market.";
            // Required only while the box is enabled. The message reuses the label without its
            // leading star and spaces, so "* Single Max Order Qty/Lot" gives "Please enter Single
            // Max Order Qty/Lot.".
            if (txtRLMaxOrderQuantity.Enabled && txtRLMaxOrderQuantity.Text.Trim() == "") return "Please enter " + lblRLMaxOrderQuantity.Text.TrimStart('*', ' ') + ".";
            foreach (KeyValuePair<string, Control> lobjField in LimitFields())
            {
                double ldblValue;
                // Empty limits pass. Others must parse as a double in the current culture and be
                // at least zero, so "0" passes while "-1" and "abc" fail.
                if (lobjField.Value.Text.Trim() != "" && (!double.TryParse(lobjField.Value.Text.Trim(), out ldblValue) || ldblValue < 0))
                    return "Limits must be numbers of zero or more.";
            }
            return "";
        }

        #endregion

        #region Controls

        /// <summary>Enables or disables everything below the user or profile selection.</summary>
        private void EnableDisableControls(bool pblnEnable)
        {
            // Only top-level controls are switched; the profile panel, Submit and Cancel stay
            // enabled so a user can still be chosen or the editor closed.
            foreach (Control lobjControl in Controls)
                if (lobjControl != pnlProfile && lobjControl != btnSubmit && lobjControl != cmdCancel) lobjControl.Enabled = pblnEnable;
        }

        /// <summary>Empties the text and list boxes (and, with pblnAll, the combo boxes) of the controls and their children.</summary>
        private void ResetControls(ref Control.ControlCollection pcolControls, bool pblnAll)
        {
            foreach (Control lobjControl in pcolControls)
            {
                // Text boxes are always emptied, but combo boxes only with pblnAll; the level
                // combo is never reset here.
                if (lobjControl is TextBox) lobjControl.Text = "";
                else if (lobjControl is ComboBox && pblnAll && lobjControl != cboUserProfileLevel) { ((ComboBox)lobjControl).SelectedIndex = -1; lobjControl.Text = ""; }
                else if (lobjControl is ListBox) ((ListBox)lobjControl).ClearSelected();
                // The walk recurses into child controls but skips the contract selector's inner
                // controls, which btnClearContract_Click clears through ClearContract.
                if (lobjControl.HasChildren && !(lobjControl is ContractSelector.ContractSelector))
                {
                    Control.ControlCollection lcolChildren = lobjControl.Controls;
                    ResetControls(ref lcolChildren, pblnAll);
                }
            }
        }

        private void btnSubmit_Click(object sender, EventArgs e)
        {
            string lstrError = ValidateValues();
            // Nothing is sent while validation fails; the message is headed with the host screen's
            // name.
            if (lstrError != "")
            {
                CommonDialog.MyMessage.Show(lstrError, GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Exclamation);
                return;
            }
            // mlngId selects the add or edit request, and GetValues includes Id only in the edit
            // case.
            string lstrReply = ConfigurationServer.Send(mlngId == Constants.General.ADD_MODE ? SERVLET_ADD : SERVLET_EDIT, GetValues());
            // On a failed reply the server's message is shown and the editor stays open with its
            // values, so the user can correct and resend.
            if (!ConfigurationServer.IsSuccess(lstrReply))
            {
                CommonDialog.MyMessage.Show(ConfigurationServer.Message(lstrReply), GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Error);
                return;
            }
            CommonDialog.MyMessage.Show(ConfigurationServer.Message(lstrReply), GUI.Constants.MY_TITLE, ConfigurationServer.ScreenName(this), CommonDialog.CustomDialogIcons.Information);
            // The editor closes only after a successful reply and its message.
            CloseForm();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            CloseForm();
        }

        /// <summary>Shows a search form (MultiSelect off, emptied) beside the form holding this control.</summary>
        private void ShowSearch(Form pobjSearch)
        {
            // Inside an MDI host the search joins the same MDI parent; otherwise it opens as a
            // separate window.
            if (ParentForm != null && ParentForm.MdiParent != null) pobjSearch.MdiParent = ParentForm.MdiParent;
            pobjSearch.Show();
            pobjSearch.Activate();
        }

        /// <summary>"..." beside the user boxes: the user picked in the user search fills the login and back office ids.</summary>
        private void btnFindUser_Click(object sender, EventArgs e)
        {
            if (mobjUserSearch == null || mobjUserSearch.IsDisposed)
            {
                mobjUserSearch = new Search.frmUserSearch();
                mobjUserSearch.SelectionFinished += (s, a) =>
                {
                    mobjUserSearch.Hide();
                    // The search is hidden rather than closed so it can be shown again; when the
                    // user picked nothing, the boxes stay as they were.
                    if (a.Users.Count == 0) return;
                    Search.SearchedUser lobjUser = (Search.SearchedUser)a.Users[1];
                    txtUSLOGINID.Text = lobjUser.LoginId;
                    txtUSBackOfficeId.Text = lobjUser.BackOfficeId;
                };
            }
            // Set on every show because only one user can fill the boxes.
            mobjUserSearch.MultiSelect = false;
            ShowSearch(mobjUserSearch);
        }

        /// <summary>"..." beside the profile box: the profile picked in the profile search fills it.</summary>
        private void btnProfileSearch_Click(object sender, EventArgs e)
        {
            if (mobjProfileSearch == null || mobjProfileSearch.IsDisposed)
            {
                mobjProfileSearch = new Search.frmProfileSearch();
                mobjProfileSearch.SelectionFinished += (s, a) =>
                {
                    mobjProfileSearch.Hide();
                    if (a.Profiles.Count == 0) return;
                    Search.SearchedProfile lobjProfile = (Search.SearchedProfile)a.Profiles[1];
                    txtUSProfileId.Text = lobjProfile.ProfileId;
                    ProfileName = lobjProfile.ProfileName;
                };
            }
            // As with the user search, single selection is forced each time the form is shown.
            mobjProfileSearch.MultiSelect = false;
            ShowSearch(mobjProfileSearch);
        }

        private void btnClearContract_Click(object sender, EventArgs e)
        {
            // ClearContract takes the selector by ref; passing a local copy means any new object
            // it assigns does not replace ctlContractSelector.
            ContractSelector.ContractSelector pobjContractSelector = ctlContractSelector;
            modGeneralUtility.ClearContract(ref pobjContractSelector);
        }

        /// <summary>Takes the selector's contract as the symbol the limit is for.</summary>
        private void btnSelectContract_Click(object sender, EventArgs e)
        {
            // Only the symbol is copied; GetValues still reads the rest of the contract from the
            // selector while it is enabled.
            txtRLSymbol.Text = ctlContractSelector.Symbol;
        }

        #endregion
    }
}
