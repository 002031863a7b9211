/*
 * Windows Forms user control for choosing a contract by exchange, market, segment and contract
 * fields. Changes to the exchange and market combos hand the list refresh to mobjUtilityEMS, and
 * mobjUtilityScript then supplies symbol choices, expiry dates and strike prices. The segment
 * handler enables or clears derivative fields by segment, and a repo market swaps the security
 * panel for the repo panel. Repo fields form a chain: security type, symbol, settlement type, repo
 * type, tenure, maturity date. Each change handler fills the next list only when every earlier
 * field is non-blank. Most Selected* setters fill their own list before assigning text, so callers
 * should set them in chain order.
 */
using System;
using System.Data;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using GUI;
using Utilities;
using Constants;
using Search;
using VB = Microsoft.VisualBasic;

namespace SearchControl
{
	public partial class SearchControl : GUI.cmpUserControl
{
		#region Event Handlers		

		/// <summary>
		/// Takes the search result: each entry of a non-empty script collection is cast to
		/// Utilities.ContractBase. Then the sender is hidden through a late-bound call to a method
		/// named hide, and the host form is made visible again.
		/// </summary>
		private void ReceiveSelectedContract(object sender, ISearchEventArgs e)
		{
			//Check if we receive the scrip and populate them into the script collection.
			if (!Information.IsNothing(e))
			{
				if (!Information.IsNothing(e.Script))
				{
					ScriptCollection theScripts = e.Script;
					if (theScripts.Count > 0)
					{
						int count = 0;
						Utilities.ContractBase offlineToOnlineOrderFill;
						// Indexes run from 0 to Count - 1, and a cast throws InvalidCastException
						// for any entry that is not a ContractBase.
						for (count = 0; count <= theScripts.Count - 1; count++)
						{
							offlineToOnlineOrderFill = (Utilities.ContractBase)theScripts[count];
						}
					}
				}
			}
			if (!Information.IsNothing(sender))
			{
				// CallByName resolves "hide" at run time, so a sender without such a method throws
				// MissingMemberException.
				Interaction.CallByName(sender, "hide", CallType.Method);
			}
			if (!Information.IsNothing(this.ParentForm))
			{
				// Skipped when the control is not placed on a form.
				this.ParentForm.Visible = true;
			}
		}

		/// <summary>
		/// The segment-specific enabling below runs only while mblnDisableFields is set. The
		/// buy/sell lock and the repo reset after it run on every change.
		/// </summary>
		private void cmbSegments_SelectedIndexChanged(System.Object sender, System.EventArgs e)
		{
			if (mblnDisableFields)
			{
				//Disabling Expiry year for Segments Equity
				if ((cmbSegments.Text.ToUpper() == General.SGT_EQUITY.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_COMM_CASH.ToUpper()))
				{
					// Equity and commodity cash have no contract fields, so these are cleared and
					// disabled first, and then symbol, series and intraday are turned back on.
					EnableDisableContractRelatedControls(false);
					txtSymbol.Enabled = true;
					txtSeries.Enabled = true;
					cmbIntraday.Enabled = true;
				}
				// For derivative segments the symbol and series text is cleared and the expiry
				// combo stays disabled. Strike price and option type are enabled only for options
				// segments.
				if ((cmbSegments.Text.ToUpper() == General.SGT_FUTURES.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_OPTIONS.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_COMM_FUTURES.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_COMM_OPTIONS.ToUpper()))
				{
					txtSymbol.Text = "";
					txtSeries.Text = "";
					txtInstrumentName.Enabled = true;
					cmbExpiryDate.Enabled = false;
					if ((cmbSegments.Text.ToUpper() == General.SGT_FUTURES.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_COMM_FUTURES.ToUpper()))
					{
						cboStrikePrice.Text = "";
						cboStrikePrice.Enabled = false;
						cmbOptionType.Text = "";
						cmbOptionType.Enabled = false;
					}
					else
					{
						cboStrikePrice.Text = "";
						cboStrikePrice.Enabled = true;
						cmbOptionType.Text = "";
						cmbOptionType.Enabled = true;
					}
					// Commodity segments get the fixed option list "All" and "XX", and the others
					// get mstrArrOptionType. That array must hold at least one item, because
					// SelectedIndex 0 is set straight after.
					if ((cmbSegments.Text.ToUpper() == General.SGT_COMM_FUTURES.ToUpper()) | (cmbSegments.Text.ToUpper() == General.SGT_COMM_OPTIONS.ToUpper()))
					{
						cmbOptionType.Items.Clear();
						cmbOptionType.Items.Add("All");
						cmbOptionType.Items.Add("XX");
						cmbOptionType.SelectedIndex = 0;
					}
					else
					{
						cmbOptionType.Items.Clear();
						cmbOptionType.Items.AddRange(mstrArrOptionType);
						cmbOptionType.SelectedIndex = 0;
					}
					txtSymbol.Enabled = true;
					txtSeries.Enabled = false;
					cmbIntraday.Text = "All";
					cmbIntraday.Enabled = true;
				}
				// "All" is compared case-insensitively. It clears every contract field and leaves
				// only symbol and intraday editable.
				if (cmbSegments.Text.ToUpper() == "All".ToUpper())
				{
					txtSymbol.Text = "";
					txtSeries.Text = "";
					EnableDisableContractRelatedControls(false);
					txtSymbol.Enabled = true;
					txtSeries.Enabled = false;
					cmbIntraday.Enabled = true;
				}
			}

			// This runs after the segment branches, so when mblnDisableBuyIntra is false it
			// overrides any intraday enabling done above.
			if (!mblnDisableBuyIntra)
			{
				cmbIntraday.Enabled = false;
				cmbBuySell.Enabled = false;
			}

			// A repo market has no segment, so the selection is cleared. Setting -1 raises
			// SelectedIndexChanged again, but on that second pass the index is already -1 and no
			// further event follows.
			if (cmbMarket.Text.ToUpper() == General.SELRANEX_REPO.ToUpper())
			{
				cmbSegments.SelectedIndex = -1;
			}
		}

		/// <summary>
		/// The combos go through locals because OnExchangesChanged takes them by ref. Anything the
		/// call assigns back to a local does not reach the field.
		/// </summary>
		private void cmbExchanges_SelectedIndexChanged(System.Object sender, System.EventArgs e)
		{
			ComboBox exchanges = cmbExchanges;
			ComboBox markets = cmbMarket;
			ComboBox segments = cmbSegments;
			ComboBox deliverySegments = null;
			mobjUtilityEMS.OnExchangesChanged(ref exchanges, ref markets, ref segments, true, ref deliverySegments, ShowDeliverySegments);
		}

		/// <summary>
		/// Refreshes segments for the new market, then reloads symbol choices for the chosen
		/// exchange and market. It enables series or contract fields by market id, and finally
		/// switches between the repo and security panels.
		/// </summary>
		private void cmbMarket_SelectedIndexChanged(System.Object sender, System.EventArgs e)
		{
			ComboBox exchanges = cmbExchanges;
			ComboBox markets = cmbMarket;
			ComboBox segments = cmbSegments;
			mobjUtilityEMS.OnMarketChanged(ref exchanges, ref markets, ref segments, true, null, ShowDeliverySegments);
			if (!Information.IsNothing(mobjUtilityEMS) && !Information.IsNothing(mobjUtilityScript))
			{
				string strMrktId = mobjUtilityEMS.GetMarketId(cmbMarket.Text);
				txtSymbol.Choices = mobjUtilityScript[Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), Conversions.ToInteger(strMrktId), "", "", false, false, "", ""];
				if (!(Conversions.ToDouble(strMrktId) == 0.0 || strMrktId == General.SELRANEX_EQUITY_VALUE))
				{
					txtSeries.Enabled = false;
					EnableDisableContractRelatedControls(true);
					if (pnlExpiryDate.Visible == true)
					{
						ctlExpiryDateControl.ExpiryDates = null;
						ctlExpiryDateControl.ExpiryDates = mobjUtilityScript.GetExpiryDates(Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), Conversions.ToInteger(mobjUtilityEMS.GetMarketId(cmbMarket.Text)), "", txtInstrumentName.Text.ToString(), false, false);
					}
					if (pnlStrikePrice.Visible == true)
					{
						string[] astrStrikePrices = null;
						// Strike prices are looked up by exchange, symbol, instrument name, the
						// expiry control's selected date converted to a long, and market. A null
						// or empty result leaves the existing list unchanged.
						astrStrikePrices = mobjUtilityScript.GetStrikePrices(Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), txtSymbol.Text, txtInstrumentName.Text.ToString(), Conversions.ToLong(mobjUtilityScript.GetLongExpiryDateForScript(Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), ctlExpiryDateControl.ExpiryDate, mobjUtilityEMS.GetMarketId(cmbMarket.Text))), Conversions.ToInteger(mobjUtilityEMS.GetMarketId(cmbMarket.Text)), false);
						if (!Information.IsNothing(astrStrikePrices))
						{
							if (astrStrikePrices.Length > 0)
							{
								cboStrikePrice.Items.Clear();
								cboStrikePrice.Items.AddRange(astrStrikePrices);
							}
						}
					}
				}
				else
				{
					txtSeries.Enabled = true;
					EnableDisableContractRelatedControls(false);
				}
				this.ShowHideContractPanleAsPerMarket(strMrktId);
			}
		}

		/// <summary>
		/// Based on the id of the selected market the contract controls are shown or hidden,
		/// meant for the repo market
		/// </summary>
		private void ShowHideContractPanleAsPerMarket(string pstrMarketId)
		{
			// The repo lists are cleared first, because AddRange appends to whatever items are
			// already there. Without that, switching back to repo twice would list each security
			// type twice.
			if (pstrMarketId == General.SELRANEX_REPO_VALUE)
			{
				ClearRepoContract();
				cboSecurityType.Items.AddRange(mobjUtilityScript.GetDistinctRepoSecurityType(Conversions.ToInteger(mobjUtilityEMS.GetExchangeId(cmbExchanges.Text)), Conversions.ToInteger(pstrMarketId)));
				pnlRepoContract.Visible = true;
				pnlSecurityContract.Visible = false;

				//Disable segements until it comes from EMS
				cmbSegments.Enabled = false;
			}
			else
			{
				// Any non-repo market shows the security panel and lets the segment be chosen
				// again.
				pnlRepoContract.Visible = false;
				pnlSecurityContract.Visible = true;
				cmbSegments.Enabled = true;
			}
		}



		/// <summary>
		/// Empties the item lists of every repo combo and the maturity-date list, so the repo chain
		/// starts again from security type.
		/// </summary>
		private void ClearRepoContract()
		{
			cboSecurityType.Items.Clear();
			txtRepoSymbol.Items.Clear();
			cboSettlementType.Items.Clear();
			cboRepoType.Items.Clear();
			cboRepoTenure.Items.Clear();
			ctlMaturityDate.ExpiryDates = null;
		}

		/// <summary>
		/// Sets text and enabled state for derivative and repo fields together. Callers re-enable
		/// particular controls after this call, so it must run before them.
		/// </summary>
		private void EnableDisableContractRelatedControls(System.Boolean pblnEnable)
		{
			//DISCOUNT RATE
			txtInstrumentName.Text = "";
			txtInstrumentName.Enabled = pblnEnable;

			//Expiry Date
			cmbExpiryDate.Text = "";
			cmbExpiryDate.Enabled = pblnEnable;
			//STRIKE PRICE
			cboStrikePrice.Text = "";
			cboStrikePrice.Enabled = pblnEnable;

			//OPTIONS
			cmbOptionType.Text = "";
			cmbOptionType.Enabled = pblnEnable;

			//REPO CONTRACT
			cboSecurityType.Text = "";
			cboSecurityType.Enabled = pblnEnable;
			txtRepoSymbol.Text = "";
			txtRepoSymbol.Enabled = pblnEnable;
			cboSettlementType.Text = "";
			cboSettlementType.Enabled = pblnEnable;
			cboRepoType.Text = "";
			cboRepoType.Enabled = pblnEnable;
			cboRepoTenure.Text = "";
			cboRepoTenure.Enabled = pblnEnable;
			ctlMaturityDate.Text = "";
			ctlMaturityDate.Enabled = pblnEnable;
		}

		/// <summary>
		/// Shrinks the contract panel once, when the expiry panel is hidden. For example, a
		/// contract height of 100 with an expiry height of 30 becomes 68, and the security panel
		/// becomes 68 plus the security height. mblnHeightAlreadyAdjusted stops later calls from
		/// shrinking the panel again.
		/// </summary>
		private void AdjustPanelSecurityContractHeight()
		{
			if (pnlExpiryDate.Visible == false && mblnHeightAlreadyAdjusted == false)
			{
				pnlContract.Height = pnlContract.Height - (pnlExpiryDate.Height + 2);
				pnlSecurityContract.Height = pnlContract.Height + pnlSecurity.Height;
				mblnHeightAlreadyAdjusted = true;
			}
		}

        /// <summary>
        /// Moves keyboard focus to the exchange combo.
        /// </summary>
        public void setFocusOnExchange()
        {
            cmbExchanges.Select();
        }
		#endregion

		#region Property Definitions
		
		// set the Settlement type Property
		public string[] SetSettlementType
		{
			// Replaces the settlement list and skips null entries, so {"A", null, "B"} yields two
			// items. A null array throws at value.Length.
			set
			{
					this.cboSettlementType.Items.Clear();
					int i;
					for (i = 0; i <= value.Length - 1; i++)
					{
						if (value[i] != null)
						{
							this.cboSettlementType.Items.Add(value[i]);
						}
					}
			}
		}

		// set the Transferable Property
		public string[] SetTransferable
        {
			// Same replace-and-skip-nulls rule, applied to the repo type list.
			set
			{
					this.cboRepoType.Items.Clear();
					int i;
					for (i = 0; i <= value.Length - 1; i++)
					{
						if (value[i] != null)
						{
							this.cboRepoType.Items.Add(value[i]);
						}
					}
			}
		}

		// set the RepoTenure Property
		public string[] SetRepoTenure
		{
			// Same replace-and-skip-nulls rule, applied to the tenure list.
			set
			{
					this.cboRepoTenure.Items.Clear();
					int i;
					for (i = 0; i <= value.Length - 1; i++)
					{
						if (value[i] != null)
						{
							this.cboRepoTenure.Items.Add(value[i]);
						}
					}
			}
		}

		// set the MaturityDates Property
		public string[] SetMaturityDates
		{
			set
			{
				// The array goes to the maturity control unchanged, and null is passed through as
				// well.
				this.ctlMaturityDate.ExpiryDates = value;
			}
		}

		// get the SecurityType Property
		// set the SecurityType Property
		public string SelectedSecurityType
		{
			get
			{
				return this.cboSecurityType.Text;
			}
			// Clears the selection first. A non-blank value then selects the first item equal to
			// its trimmed form, using a case-sensitive Equals, and refills the symbol choices. A
			// blank value leaves nothing selected. Selecting an index also raises
			// SelectedIndexChanged, whose handler calls FillSmartSearchControl too.
			set
			{
				this.cboSecurityType.SelectedIndex = -1;
				if (value.Trim().Length > 0)
				{
					int i;
					for (i = 0; i <= this.cboSecurityType.Items.Count - 1; i++)
					{
						if (this.cboSecurityType.Items[i].Equals(value.ToString().Trim()))
						{
							this.cboSecurityType.SelectedIndex = i;
							break;
						}
					}
					if (!(value == null))
					{
						this.FillSmartSearchControl();
					}
				}
			}
		}

		// get the txtRepoSymbol Property
		// set the txtRepoSymbol Property
		public string SelectedRepoSymbol
		{
			get
			{
				return this.txtRepoSymbol.Text;
			}
			// Only assigns the text. The TextChanged handler then refills settlement types when
			// the text actually changes.
			set
			{
				this.txtRepoSymbol.Text = value;
			}
		}

		// get the SettlementType Property
		// set the SettlementType Property
		public string SelectedSettlementType
		{
			get
			{
				return this.cboSettlementType.Text;
			}
			set
			{
				// The list is built from the current security type and symbol, so those must be
				// set first. Assigning the text afterwards raises TextChanged, which fills repo
				// types.
				this.FillSettlementType();
				this.cboSettlementType.Text = value;
			}
		}

		// get the RepoType Property
		// set the RepoType Property
		public string SelectedRepoType
		{
			get
			{
				return this.cboRepoType.Text;
			}
			set
			{
				// Needs security type, symbol and settlement type already set. The text assignment
				// then triggers the tenure fill.
				this.FillRepoTypeBasedOnSymbol();
				this.cboRepoType.Text = value;
			}
		}

		// get the RepoTenure Property
		// set the RepoTenure Property
		public string SelectedRepoTenure
		{
			get
			{
				return this.cboRepoTenure.Text;
			}
			set
			{
				// Needs the three earlier fields plus repo type. The text assignment then triggers
				// the maturity-date fill.
				this.FillRepoTenure();
				this.cboRepoTenure.Text = value;
			}
		}

		// get the MaturityDate Property
		// set the MaturityDate Property
		public string SelectedMaturityDate
		{
			get
			{
				return this.ctlMaturityDate.ExpiryDate;
			}
			set
			{
				// Fills maturity dates from all five earlier repo fields before selecting the
				// given date.
				this.FillExpiryDates();
				this.ctlMaturityDate.ExpiryDate = value;
			}
		}
		#endregion

		#region Private Procedures

		#region "Autopopulate Repo Contract"

		/// <summary>
		///  This event is used to populate the list of symbols once the user enters some values 
		///  in the exchange, market and security type control
		/// </summary>
        
		private void FillSmartSearchControl()
		{
			// Clearing the symbol text raises its TextChanged handler and so FillSettlementType.
			// Choices are then filtered by security type when one is chosen, or loaded unfiltered
			// with "" when none is.
			string strExchangeId = mobjUtilityEMS.GetExchangeId(this.cmbExchanges.Text);
			string strMarketId = mobjUtilityEMS.GetMarketId(this.cmbMarket.Text);

			this.txtRepoSymbol.Text = "";

			if (!string.IsNullOrEmpty(this.cboSecurityType.Text.ToString()) && this.cboSecurityType.Text.Trim().Length > 0)
			{
				// IsNumeric and the > 0 checks come before ToInteger and short-circuit, so an
				// empty or "0" exchange or market loads no symbols and raises no conversion error.
				if (strExchangeId.Trim().Length > 0 && Information.IsNumeric(strExchangeId) == true && Conversions.ToDouble(strExchangeId) > 0 && strMarketId.Trim().Length > 0 && Information.IsNumeric(strMarketId) == true && Conversions.ToDouble(strMarketId) > 0)
				{
					txtRepoSymbol.Choices = mobjUtilityScript.get_GetScriptRepoSymbols(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), this.cboSecurityType.Text.Trim());
				}
			}
			else
			{
				if (strExchangeId.Trim().Length > 0 && Information.IsNumeric(strExchangeId) == true && Conversions.ToDouble(strExchangeId) > 0 && strMarketId.Trim().Length > 0 && Information.IsNumeric(strMarketId) == true && Conversions.ToDouble(strMarketId) > 0)
				{
					txtRepoSymbol.Choices = mobjUtilityScript.get_GetScriptRepoSymbols(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), "");
				}
			}
		}

		// for fill the Settlement type
		private void FillSettlementType()
		{
			// Unlike FillSmartSearchControl there is no numeric guard here. The exchange and
			// market ids must convert to integers when security type and symbol are non-blank.
			string strExchangeId = mobjUtilityEMS.GetExchangeId(this.cmbExchanges.Text);
			string strMarketId = mobjUtilityEMS.GetMarketId(this.cmbMarket.Text);

			if (this.cboSecurityType.Text.Trim().Length > 0 && this.txtRepoSymbol.Text.Trim().Length > 0)
			{
				string[] StrArraySettlementType = mobjUtilityScript.GetRepoSettlementType(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), this.cboSecurityType.Text.Trim(), this.txtRepoSymbol.Text.Trim());
				this.SetSettlementType = StrArraySettlementType;
			}
		}

		// for fill the Transferable and Non Transferable
		private void FillRepoTypeBasedOnSymbol()
		{
			// Runs only with security type, symbol and settlement type present. Otherwise the
			// current repo type list is left as it is.
			string strExchangeId = mobjUtilityEMS.GetExchangeId(this.cmbExchanges.Text);
			string strMarketId = mobjUtilityEMS.GetMarketId(this.cmbMarket.Text);

			if (this.cboSecurityType.Text.Trim().Length > 0 && this.txtRepoSymbol.Text.Trim().Length > 0 && this.cboSettlementType.Text.Trim().Length > 0)
			{
				string[] StrArrayTransferableRepoType = mobjUtilityScript.GetRepoTransferable(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), this.cboSecurityType.Text.Trim(), this.txtRepoSymbol.Text.Trim(), this.cboSettlementType.Text.Trim());
				this.SetTransferable = StrArrayTransferableRepoType;
			}
		}

		private void FillRepoTenure()
		{
			// Needs the four earlier fields non-blank. Otherwise the tenure list stays unchanged.
			string strExchangeId = mobjUtilityEMS.GetExchangeId(this.cmbExchanges.Text);
			string strMarketId = mobjUtilityEMS.GetMarketId(this.cmbMarket.Text);

			if (this.cboSecurityType.Text.Trim().Length > 0 && this.txtRepoSymbol.Text.Trim().Length > 0 && this.cboSettlementType.Text.Trim().Length > 0 && this.cboRepoType.Text.Trim().Length > 0)
			{
				string[] StrArrayRepoTenure = mobjUtilityScript.GetRepoTenure(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), this.cboSecurityType.Text.Trim(), this.txtRepoSymbol.Text.Trim(), this.cboSettlementType.Text.Trim(), this.cboRepoType.Text.Trim());
				this.SetRepoTenure = StrArrayRepoTenure;
			}
		}

		private void FillExpiryDates()
		{
			// Needs all five earlier fields non-blank before maturity dates are queried.
			string strExchangeId = mobjUtilityEMS.GetExchangeId(this.cmbExchanges.Text);
			string strMarketId = mobjUtilityEMS.GetMarketId(this.cmbMarket.Text);

			if (this.cboSecurityType.Text.Trim().Length > 0 && this.txtRepoSymbol.Text.Trim().Length > 0 && this.cboSettlementType.Text.Trim().Length > 0 && this.cboRepoType.Text.Trim().Length > 0 && this.cboRepoTenure.Text.Trim().Length > 0)
			{
				string[] StrArrayMaturityDateInWhere = mobjUtilityScript.GetRepoExpiryDates(Conversions.ToInteger(strExchangeId), Conversions.ToInteger(strMarketId), this.cboSecurityType.Text.Trim(), this.txtRepoSymbol.Text.Trim(), this.cboSettlementType.Text.Trim(), this.cboRepoType.Text.Trim(), this.cboRepoTenure.Text.Trim());
				this.SetMaturityDates = StrArrayMaturityDateInWhere;
			}
		}
		#endregion
		
		#region Control Events

		/// <summary>
		/// First link of the repo chain: a new security type reloads the symbol choices.
		/// </summary>
		private void cboSecurityType_SelectedIndexChanged(System.Object sender, System.EventArgs e)
		{
			this.FillSmartSearchControl();
		}


		/// <summary>
		/// Every symbol text change, including the clear in FillSmartSearchControl, refetches
		/// settlement types.
		/// </summary>
		private void txtRepoSymbol_TextChanged(System.Object sender, System.EventArgs e)
		{
			this.FillSettlementType();
		}


		/// <summary>
		/// Settlement type text drives the repo type list.
		/// </summary>
		private void cboSettlementType_TextChanged(System.Object sender, System.EventArgs e)
		{
			this.FillRepoTypeBasedOnSymbol();
		}


		/// <summary>
		/// Repo type text drives the tenure list.
		/// </summary>
		private void cboRepoType_TextChanged(System.Object sender, System.EventArgs e)
		{
			this.FillRepoTenure();
		}


		/// <summary>
		/// Last link of the chain: tenure text drives the maturity dates.
		/// </summary>
		private void cboRepoTenure_TextChanged(System.Object sender, System.EventArgs e)
		{
			this.FillExpiryDates();
		}
		#endregion

		#endregion
	}
}
