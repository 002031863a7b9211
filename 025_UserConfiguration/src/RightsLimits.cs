/*
 * Sets up and drives a user control for entering rights and limits. Load fetches the shared helper
 * instances, and InitializeEMS then fills the category, exchange, market and order-type lists.
 * After that, the SelectedIndexChanged handlers for category, exchange, market and instrument type
 * chain into each other: each one refills the lists that depend on it and switches the contract
 * selector, the symbol/series panel and the limit boxes on or off. The handlers share the mode in
 * mlngId, the last profile-level index and the edit-fill flag. OnParentChanged attaches or
 * detaches the submit and cancel buttons on the host form. CloseForm resets the controls and
 * either closes the host or hides the control.
 */
using Constants;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Utilities;
using System;
using System.Collections;
using System.Windows.Forms;
using System.Collections.Generic;

namespace UserConfiguration
{
	public partial class RightsLimits : GUI.cmpUserControl
	{
		private static void SetUserProfile(ref GUI.cmpCombobox pcboLevel, string pLevel)
		{
			if (Conversions.ToDouble(pLevel) == 1){
				pcboLevel.Text = "USER";
			}else if (Conversions.ToDouble(pLevel) == 2){
				pcboLevel.Text = "PROFILE";
			}
		}
		
		/// <summary>
		/// Does the reverse of SetUserProfile: USER gives "1" and PROFILE gives "2". CompareString
		/// with false is a case-sensitive binary compare, so "user", empty text or any other text
		/// returns the empty string.
		/// </summary>
		private static string getUserProfile(ref GUI.cmpCombobox pcboLevel)
		{
			string functionReturnValue = "";
			if (Operators.CompareString(pcboLevel.Text, "USER", false) == 0){
				functionReturnValue = Conversions.ToString(1);
			}else if (Operators.CompareString(pcboLevel.Text, "PROFILE", false) == 0){
				functionReturnValue = Conversions.ToString(2);
			}
			return functionReturnValue;
		}
		
		
		#region Share and Common
		
		/// <summary>
		/// Items are added in a fixed order, so index 0 is USER and index 1 is PROFILE. These texts
		/// must stay identical to the literals that SetUserProfile and getUserProfile compare
		/// against.
		/// </summary>
		private static void FillUserProfileLevel(ref GUI.cmpCombobox pcboLevel)
		{
			pcboLevel.Items.Clear();
			pcboLevel.Items.Add("USER");
			pcboLevel.Items.Add("PROFILE");
		}

		#endregion Share and Common
		
		#region Equity Methods

		/// <summary>
		/// Each Product entry is added only if it is not already in the list, so a repeated call
		/// adds no duplicates. Setting index 0 afterwards needs at least one item in the combo.
		/// </summary>
		private void FillProductCombo()
		{
            // Fill Products Combo and Select first index
            for (int counter = 0; counter <= Product.Length - 1; counter++)
            {
                if (!cboRLSegment.Items.Contains(Product[counter]))
                    cboRLSegment.Items.Add(Product[counter]);
            }
            cboRLSegment.SelectedIndex = 0;
        }

        #endregion Equity Methods

        #region Derivative Methods

        #region SPAN Limits.

        /// <summary>
        /// Uses the same duplicate check as FillProductCombo but selects nothing, so the combo
        /// keeps whatever selection it already had.
        /// </summary>
        private void FillInstTypeCombo()
        {
            // Fill Instrument Types Combo
            for (int counter = 0; counter <= InstType.Length - 1; counter++)
            {
                if (!cboRLCommInstType.Items.Contains(InstType[counter]))
                    cboRLCommInstType.Items.Add(InstType[counter]);
            }
        }

        #endregion SPAN Limits.

        #endregion Derivative Methods

        #region Common Routines

        /// <summary>
        /// Does all of its work only when mobjUtilityEMS is set; Load assigns it only outside
        /// designer mode, so in the designer the lists stay empty.
        /// </summary>
        private void InitializeEMS()
		{
			if (! (mobjUtilityEMS == null)) {
				System.Windows.Forms.ComboBox pcboCombo = this.cboRLExchange;
				mobjUtilityEMS.FillExchangeCombo(ref pcboCombo, true);
				pcboCombo = this.cboRLMarket;
				mobjUtilityEMS.FillMarketCombo(ref pcboCombo, true);
				
				
				// The category list is rebuilt with ALL first, and Sorted is turned off so that
				// this order and index 0 stay fixed before the two removals below.
				cboRLCategory.Items.Clear();
				cboRLCategory.Items.Add("ALL");
				cboRLCategory.Items.Add(Constants.General.CTGRY_SECURITIES);
				cboRLCategory.Items.Add(Constants.General.CTGRY_COMMODITIES);
				cboRLCategory.Sorted = false;
				
				// Securities are removed only when ZALVITRO, NSE and the USE exchange are all invalid.
				// If any one of them is valid, the category stays in the list.
				if (!mobjUtilityEMS.IsValidExchange(Constants.General.EX_ZALVITRO_VALUE) && !mobjUtilityEMS.IsValidExchange(Constants.General.EX_NSE_VALUE) && !mobjUtilityEMS.IsValidExchange(mobjUtilityEMS.GetExchangeId(Constants.General.EX_USE))) {
					//Remove Equity if equity is disabled from admin
					cboRLCategory.Items.Remove(Constants.General.CTGRY_SECURITIES);
				}
				
				//Remove commodity if commodity exchanges are disabled from admin
				if (!mobjUtilityEMS.IsValidExchange(Constants.General.EX_MCX_VALUE) && !mobjUtilityEMS.IsValidExchange(Constants.General.EX_NCDEX_VALUE) && !mobjUtilityEMS.IsValidExchange(Constants.General.EX_NMCE_VALUE)) {
					// For example, if MCX is invalid but NCDEX is valid, the whole condition is
					// false and commodities stay in the list.
					cboRLCategory.Items.Remove(Constants.General.CTGRY_COMMODITIES);
				}
				
				// FillOrderType receives local copies by ref, and only the list box is written
				// back to its field, so any combo the callee replaces does not reach this control.
				GUI.cmpCombobox pcboExchange = this.cboRLExchange;
				GUI.cmpCombobox pcboMarket = this.cboRLMarket;
				GUI.cmpCombobox pcboSegment = this.cboRLSegment;
				ListBox plbxOrderType = this.lbxRLOrderType;
				modGeneralUtility.FillOrderType(ref pcboExchange, ref pcboMarket, ref pcboSegment, ref plbxOrderType);
				this.lbxRLOrderType = plbxOrderType;
				// Limits keystrokes in the max order quantity box to the numeric filter, and then
				// maps special key handling across the control's whole collection.
				this.txtRLMaxOrderQuantity.KeyPress += Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress;
				Control.ControlCollection pcolControls = this.Controls;
				Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(ref pcolControls);
				// Both ID boxes start disabled; in add mode,
				// cboUserProfileLevel_SelectedIndexChanged enables them again when USER is chosen.
				txtUSBackOfficeId.Enabled = false;
				txtUSLOGINID.Enabled = false;
			}
		}

		#endregion Common Routines

		#region Control Events

		/// <summary>
		/// Acts only in add mode and only with a calling form. Choosing the same index again
		/// returns early, so IDs already typed are not cleared. mintPreviousIndex is updated on
		/// every other path, including outside add mode, so the next comparison uses the latest
		/// index.
		/// </summary>
		private void cboUserProfileLevel_SelectedIndexChanged(Object sender, System.EventArgs e)
		{
			if (mobjCallingForm != null && mlngId == Constants.General.ADD_MODE) {
				if (mintPreviousIndex == cboUserProfileLevel.SelectedIndex) {
					return;
				}
				// The general enable runs first, and the level-specific branches below then
				// override single controls. Any level text other than USER or PROFILE keeps the
				// general state with all three ID boxes cleared.
				EnableDisableControls(true);
				this.txtUSLOGINID.Text = "";
				this.txtUSBackOfficeId.Text = "";
				this.txtUSProfileId.Text = "";
				if (Operators.CompareString(cboUserProfileLevel.Text, "USER", false) == 0) {
					this.txtUSLOGINID.Enabled = true;
					this.txtUSBackOfficeId.Enabled = true;
					lblUSID.Enabled = true;
					lblLoginId.Enabled = true;
					btnFindUser.Enabled = true;
					this.txtUSProfileId.Enabled = false;
					this.btnProfileSearch.Enabled = false;
					lblPFName.Enabled = false;
				} else if (Operators.CompareString(cboUserProfileLevel.Text, "PROFILE", false) == 0) {
					this.txtUSProfileId.Enabled = true;
					this.btnProfileSearch.Enabled = true;
					lblPFName.Enabled = true;
					this.txtUSLOGINID.Enabled = false;
					this.txtUSBackOfficeId.Enabled = false;
					lblUSID.Enabled = false;
					lblLoginId.Enabled = false;
					btnFindUser.Enabled = false;
				}
			}
			mintPreviousIndex = cboUserProfileLevel.SelectedIndex;
		}
		
		/// <summary>
		/// Helper singletons are fetched before InitializeEMS because that method and every later
		/// handler call through them. The empty catch means that a failure while setting up the
		/// profile panel leaves the control partly set up, with no error shown.
		/// </summary>
		private void RightsLimits_Load(Object sender, System.EventArgs e)
		{
			if (! modGeneralUtility.IsInDesignerMode) {
				this.mobjUtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance;
				mobjUtilityScript = UtilitiesHelper.UtilityScript.GetInstance;
				mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance;
				this.InitializeEMS();
			}
			try {
				this.txtRLSymbol.Text = "";
				this.pnlProfile.Visible = this.mblnProfileVisible;
				if (! this.mblnProfileVisible) {
					{
						// When the profile panel is hidden, the first item equal to USER is
						// selected and the combo is locked. If no USER item exists, the selection
						// is unchanged but the combo is still disabled.
						var withBlock = this.cboUserProfileLevel;
						int lintLastIndex = withBlock.Items.Count - 1;
						for (int lintIndex = 0; lintIndex <= lintLastIndex; lintIndex++) {
							if (Operators.ConditionalCompareObjectEqual(withBlock.Items[lintIndex], "USER", false)) {
								withBlock.SelectedIndex = lintIndex;
								break;
							}
						}
					}
					this.cboUserProfileLevel.Enabled = false;
				} else {
					this.cboUserProfileLevel.Enabled = true;
				}
			} catch (Exception) {
			}
		}

		/// <summary>
		/// Each host button is handled in both directions. An empty AcceptButton or CancelButton is
		/// filled with this control's button when its flag is set. If the host already uses this
		/// control's button, it is cleared when the flag is off. A host button belonging to
		/// something else is left alone. Handles are compared to recognise the same button, and the
		/// cast expects the host's button to be a Button.
		/// </summary>
		protected override void OnParentChanged(System.EventArgs e)
		{
			if (this.ParentForm != null) {
				//Set AcceptButton for the form
				if (this.ParentForm.AcceptButton == null) {
                    if (this.mblnUseAcceptButton)
                        this.ParentForm.AcceptButton = this.btnSubmit;
				} else {
                    if (((Button)this.ParentForm.AcceptButton).Handle.ToInt32() == this.btnSubmit.Handle.ToInt32()) {
						if (!this.mblnUseAcceptButton)
							this.ParentForm.AcceptButton = null;
					}
				}
				
				//Set CancelButton for the form
                if (this.ParentForm.CancelButton == null)
                {
                    if (this.mblnUseCancelButton)
                        this.ParentForm.CancelButton = this.cmdCancel;
				} else {
					if (((Button)this.ParentForm.CancelButton).Handle.ToInt32() == this.cmdCancel.Handle.ToInt32()) {
						if (!this.mblnUseCancelButton)
							this.ParentForm.CancelButton = null;
					}
				}
			}
			// The base call runs last, so ParentChanged subscribers see the form after its buttons
			// are already set.
			base.OnParentChanged(e);
		}
		
		/// <summary>
		/// In add mode the symbol is cleared first. Empty or ALL skips the refill, so for these the
		/// exchange list stays as it was apart from the final removal of the blank entry.
		/// </summary>
		private void cboRLCategory_SelectedIndexChanged(Object sender, System.EventArgs e)
		{
			
			if (mlngId == Constants.General.ADD_MODE)
				this.txtRLSymbol.Text = "";
			
			if (Operators.CompareString(cboRLCategory.Text, "", false) == 0 || Operators.CompareString(cboRLCategory.Text, "ALL", false) == 0){
			}else{
				// The category text is turned into a type id, which then restricts the exchange
				// and market lists before OnCategoryChangedNEW syncs the three combos.
				int pintCategoryTypeId = Conversions.ToInteger(modGeneralUtility.GetCategoryTypeId(Conversions.ToString(cboRLCategory.SelectedItem)));
				System.Windows.Forms.ComboBox pcboExchange = this.cboRLExchange;
				System.Windows.Forms.ComboBox pcboMarket = this.cboRLMarket;
				mobjUtilityEMS.FillCategoryExchgSelranexCombo(ref pintCategoryTypeId, ref pcboExchange, ref pcboMarket);
				System.Windows.Forms.ComboBox pcboCategory = this.cboRLCategory;
				pcboExchange = this.cboRLExchange;
				pcboMarket = this.cboRLMarket;
				System.Windows.Forms.ComboBox pcboOther = null;
				mobjUtilityEMS.OnCategoryChangedNEW(ref pcboCategory, ref pcboExchange, ref pcboMarket, ref pcboOther, true);
			}
			// Removing an entry that is not present has no effect, so this is harmless when no
			// blank entry was added.
			this.cboRLExchange.Items.Remove("");
		}
		
		
		private void cboRLExchange_SelectedIndexChanged(Object sender, System.EventArgs e)
		{
			ContractSelector.ContractSelector pobjContractSelector;
						
			if (mlngId == Constants.General.ADD_MODE)
				this.txtRLSymbol.Text = "";
			// The contract selector is pointed at the new exchange and market ids before anything
			// else. Expiry dates are fetched only when an exchange is actually chosen.
			this.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text.Trim()));	
			if (Operators.CompareString(this.cboRLExchange.Text, "", false) != 0)
				this.ctlContractSelector.ExpiryDates = mobjUtilityScript.get_FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), "");
			
			// The series source depends on the exchange. ZALVITRO uses the distinct groups of its
			// equity market, NSE uses the distinct series, and any other exchange has no list.
			if (Operators.CompareString(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), Constants.General.EX_ZALVITRO_VALUE, false) == 0) {
				this.txtRLSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctGroup(Conversions.ToInteger(Constants.General.EX_ZALVITRO_VALUE), Conversions.ToInteger(Constants.General.SELRANEX_EQUITY_VALUE), true);
			} else if (Operators.CompareString(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), Constants.General.EX_NSE_VALUE, false) == 0) {
				this.txtRLSeries.DataSource = ContractSelector.ContractSelector.mobjUtilityScip.GetDistinctSeries(true);
			} else {
				this.txtRLSeries.DataSource = null;
			}
			
			System.Windows.Forms.ComboBox pcboExchange = this.cboRLExchange;
			System.Windows.Forms.ComboBox pcboMarket = this.cboRLMarket;
			System.Windows.Forms.ComboBox pcboOther = null;
			System.Windows.Forms.ComboBox pcboCategory = this.cboRLCategory;
			// After the combos are resynced, ALL as exchange forces segment to ALL and turns off
			// every way of picking a symbol or contract, and it clears any chosen contract.
			mobjUtilityEMS.OnExchangesChangedNEW(ref pcboExchange, ref pcboMarket, ref pcboOther, true, ref pcboCategory, true);
			if (Operators.CompareString(this.cboRLExchange.Text.Trim(), "ALL", false) == 0) {
				this.cboRLSegment.Text = "ALL";
				this.cboRLSegment.Enabled = false;
				this.cboRLMarket.Enabled = true;
				pobjContractSelector = this.ctlContractSelector;
				modGeneralUtility.ClearContract(ref pobjContractSelector);
				this.ctlContractSelector = pobjContractSelector;
				this.pnlSymbolSeries.Enabled = false;
				this.btnFindSymbol.Enabled = false;
				this.ctlContractSelector.Enabled = false;
				this.btnSelectContract.Enabled = false;
				this.btnClearContract.Enabled = false;
			}
		}
		
		/// <summary>
		/// The first check covers market ids strictly above the currency value and up to and
		/// including the ITP value. For example, an id one above currency qualifies, while an id
		/// equal to currency does not. For these markets the segment is enabled just long enough to
		/// set ALL and is then locked. The single &amp; evaluates both sides.
		/// </summary>
		private void cboRLMarket_SelectedIndexChanged(Object sender, System.EventArgs e)
		{
			
			ContractSelector.ContractSelector pobjContractSelector;
						
			if (mlngId == Constants.General.ADD_MODE)
			{
				this.txtRLSeries.Text="";				
				this.txtRLSymbol.Text = "";
			}
			
			if (Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text)) > Convert.ToInt32(Constants.General.SELRANEX_CURRENCY_VALUE) & Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text)) <= Convert.ToInt32(Constants.General.SELRANEX_ITP_VALUE)) {
				this.cboRLSegment.Enabled = true;
				this.cboRLSegment.Text = "ALL";
				this.cboRLSegment.Enabled = false;
				// Setting index 0 raises cboRLCommInstType_SelectedIndexChanged only if the index
				// actually changes, and that handler resets the segment and the contract selector
				// again.
				this.cboRLCommInstType.SelectedIndex = 0;
				this.cboRLCommInstType.Enabled = false;
				this.cboRLSegment.Enabled = false;
				
			} else if (Operators.CompareString(cboRLMarket.Text.Trim(), "ALL", false) == 0)
            {
				this.cboRLSegment.Text = "ALL";
				this.cboRLSegment.Enabled = false;
				pobjContractSelector = this.ctlContractSelector;
				modGeneralUtility.ClearContract(ref pobjContractSelector);
				this.ctlContractSelector = pobjContractSelector;
			}
			else
            {
				this.cboRLSegment.Text = "ALL";
				this.cboRLSegment.Enabled = true;
				this.cboRLCommInstType.SelectedIndex = 0;
				this.cboRLCommInstType.Enabled = true;
			}
			
			// The limit boxes and the quantity label are restored on every market change, so only
			// the repo branch below, which runs later, can disable them or relabel them as an
			// amount.
			EnableDisableRepoMarketControl(true);
			
			lblRLMaxOrderQuantity.Text = "* Single Max Order Qty/Lot";
			
            // Branches on the market id in this order: equity opens symbol/series entry, repo
            // disables symbol and contract entry along with the limit boxes, id 0 disables all
            // entry, and any other market uses the contract selector with fresh expiry dates.
            if (Operators.CompareString(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text), Constants.General.SELRANEX_EQUITY_VALUE, false) == 0) {
				pobjContractSelector = this.ctlContractSelector;
				modGeneralUtility.ClearContract(ref pobjContractSelector);
				this.ctlContractSelector = pobjContractSelector;
				
				//Common Enable / Disable controls
				this.cboRLCommInstType.SelectedIndex = 0;
				this.cboRLCommInstType.Enabled = false;
				this.pnlSymbolSeries.Enabled = true;
				this.btnFindSymbol.Enabled = true;
				this.ctlContractSelector.Enabled = false;
				this.btnSelectContract.Enabled = false;
				this.btnClearContract.Enabled = false;
				//End of common Enable / Disable Controls				
				
			}
			else if (Operators.CompareString(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text), Constants.General.SELRANEX_REPO_VALUE, false) == 0) {
				pobjContractSelector = this.ctlContractSelector;
				modGeneralUtility.ClearContract(ref pobjContractSelector);
				this.ctlContractSelector = pobjContractSelector;
				
				//Common Enable / Disable controls
				this.pnlSymbolSeries.Enabled = false;
				this.btnFindSymbol.Enabled = false;
				this.ctlContractSelector.Enabled = false;
				this.btnSelectContract.Enabled = false;
				this.btnClearContract.Enabled = false;
				EnableDisableRepoMarketControl(false);
				//End of common Enable / Disable Controls
				
				lblRLMaxOrderQuantity.Text = "* Single Max Order Amount(L)";
			}else if (Conversions.ToDouble(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text)) == Conversions.ToDouble("0")) {
				pobjContractSelector = this.ctlContractSelector;
				modGeneralUtility.ClearContract(ref pobjContractSelector);
				this.ctlContractSelector = pobjContractSelector;
				
				//Common Enable / Disable controls
				this.pnlSymbolSeries.Enabled = false;
				this.btnFindSymbol.Enabled = false;
				this.ctlContractSelector.Enabled = false;
				this.btnSelectContract.Enabled = false;
				this.btnClearContract.Enabled = false;
				//End of common Enable / Disable Controls
			} else {
				//Common Enable / Disable controls
				if (!mblnFillingOnEdit)
					this.txtRLSymbol.Text = "";
				
				this.txtRLSeries.Text = "";
				this.btnSelectContract.Enabled = true;
				this.btnClearContract.Enabled = true;
				this.ctlContractSelector.Enabled = true;
				this.pnlSymbolSeries.Enabled = false;
				this.btnFindSymbol.Enabled = false;
				//End of common Enable / Disable Controls
				
				this.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text.Trim()));
				this.ctlContractSelector.ExpiryDates = mobjUtilityScript.get_FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), "");
			}
			//If velroren then disable expiry date selection
			if (Convert.ToInt32(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text)) == Convert.ToInt32(Constants.General.SELRANEX_VELROREN_VALUE))
				this.ctlContractSelector.PanelExpiryDate.Enabled = false;
			else
            {
                this.ctlContractSelector.PanelExpiryDate.Enabled = true;
            }
        }

        /// <summary>
        /// Sets the same enabled state on the twelve amount and quantity limit boxes.
        /// cboRLMarket_SelectedIndexChanged passes true on each change and false only for repo.
        /// </summary>
        private void EnableDisableRepoMarketControl(bool pblnEnable)
        {
            txtRLTurnoverLimit.Enabled = pblnEnable;
            txtRLTradeTurnoverLimit.Enabled = pblnEnable;
            txtRLGrossExposure.Enabled = pblnEnable;
            txtRLTotalBuyAmount.Enabled = pblnEnable;
            txtRLBuyOutstandingAmount.Enabled = pblnEnable;
            txtRLTotalOrderValue.Enabled = pblnEnable;
            txtRLTotalOrderQuantity.Enabled = pblnEnable;
            txtRLTotalNetQuantity.Enabled = pblnEnable;
            txtRLTotalSellAmount.Enabled = pblnEnable;
            txtRLSellOutstandingAmount.Enabled = pblnEnable;
            txtRLNetExposure.Enabled = pblnEnable;
            txtRLMaxOrderValue.Enabled = pblnEnable;
        }


        #region SPAN Limits.
        /// <summary>
        /// Index 0 means no specific instrument type; it restores normal contract selection and
        /// reloads instrument names for the current exchange and market. Any higher index locks
        /// segment to its first item, clears the contract and turns off the expiry, option-type and
        /// strike panels.
        /// </summary>
        private void cboRLCommInstType_SelectedIndexChanged(Object sender, System.EventArgs e)
        {
            // Instrument names are shown first so that the specific-type branch can hide them
            // again after the contract is cleared.
            this.ctlContractSelector.ShowInstrumentName = true;
            if (this.cboRLCommInstType.SelectedIndex > 0)
            {
                ArrayList objArray = new ArrayList();

                this.cboRLSegment.SelectedIndex = 0;
                this.cboRLSegment.Enabled = false;
                this.ctlContractSelector.SetOptionType = null;
                // The selector is re-pointed and expiry dates are refetched only when the market
                // combo is at its third entry or later.
                if (this.cboRLMarket.SelectedIndex > 1)
                {
                    this.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text.Trim()));
                    this.ctlContractSelector.ExpiryDates = mobjUtilityScript.get_FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), "");
                }
                ContractSelector.ContractSelector pobjContract = this.ctlContractSelector;
                modGeneralUtility.ClearContract(ref pobjContract);
                this.ctlContractSelector = pobjContract;
                this.ctlContractSelector.Enabled = true;
                this.btnSelectContract.Enabled = false;
                this.btnClearContract.Enabled = false;
                this.ctlContractSelector.ShowInstrumentName = false;
                this.ctlContractSelector.PanelExpiryDate.Enabled = false;
                this.ctlContractSelector.PanelOptionType.Enabled = false;
                this.ctlContractSelector.PanelStrikePrice.Enabled = false;
            }
            else
            {
                this.ctlContractSelector.Enabled = true;
                this.ctlContractSelector.ShowInstrumentName = true;
                this.btnSelectContract.Enabled = true;
                this.btnClearContract.Enabled = true;

                // The exchange and market ids are converted to integers for the fetch, and the
                // third argument is passed as 0.
                this.ctlContractSelector.InstrumentNames = mobjUtilityScript.get_FetchInstrumentNames(Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim())), Conversions.ToInteger(mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text.Trim())), 0);
                this.cboRLSegment.SelectedIndex = 0;
                this.cboRLSegment.Enabled = true;
                this.ctlContractSelector.PanelExpiryDate.Enabled = true;
                if (this.cboRLMarket.SelectedIndex > 1)
                {
                    this.ctlContractSelector.SetExchangeMarket(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), mobjUtilityEMS.GetMarketId(this.cboRLMarket.Text.Trim()));
                    this.ctlContractSelector.ExpiryDates = mobjUtilityScript.get_FetchScriptExpiryDates(mobjUtilityEMS.GetExchangeId(this.cboRLExchange.Text.Trim()), "");
                }
            }
        }
        #endregion SPAN Limits.
        #endregion Control Events

        #region Custom Defined Methods

        /// <summary>
        /// The controls are reset before closing. With a calling form, the host is closed, and the
        /// caller is shown again only when its base type's full name matches TYPE_FORM. Without
        /// one, the owning list, if any, is told to hide this control.
        /// </summary>
        public void CloseForm()
        {
            Control.ControlCollection pcolControls = this.Controls;
            this.ResetControls(ref pcolControls, true);
            if (! (mobjCallingForm == null)) {
                this.mobjGetControlParent.Close();
                if (Operators.CompareString(mobjCallingForm.GetType().BaseType.FullName, Constants.General.TYPE_FORM, false) == 0)
                    mobjCallingForm.Visible = true;
            } else {
                if (! (this.mobjListRightLimits == null))
                    this.mobjListRightLimits.ShowRightsLimits = false;
            }
        }
		#endregion Custom Defined Methods
		
		/// <summary>
		/// The values are implicit, so UserLevel is 0, UserGroupLevel is 1 and DefaultLevel is 2;
		/// reordering the members changes those numbers.
		/// </summary>
		public enum Limit
		{
			UserLevel,
			UserGroupLevel,
			DefaultLevel
		}
		
		/// <summary>
		/// Values run from User = 0 to Group = 3, so No_Of_Keys_To_Check equals 4, the number of
		/// keys listed before it, and can serve as a count or array length.
		/// </summary>
		public enum ValidCombinationKeys
		{
			User = 0,
			Exchange,
			Segment,
			Group,
			No_Of_Keys_To_Check
		}
	}
	
}
