// The members of SearchControl that the list screens set and read: which rows show, and the
// filter values picked in them (ids for the server, display text for the screens).
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Constants;
using Utilities;
using Utilities.UtilitiesHelper;

namespace SearchControl
{
	public partial class SearchControl
	{
		private UtilityEMS mobjUtilityEMS;
		private UtilityScript mobjUtilityScript;
		private UtilityLoginDetails mobjLoginDetails;
		private bool mblnDisableFields;
		private bool mblnDisableBuyIntra;
		private bool mblnHeightAlreadyAdjusted;
		private string[] mstrArrOptionType = new string[] { "All", "CE", "PE", "CA", "PA" };

		public SearchControl()
		{
			InitializeComponent();
			cmbIntraday.Items.AddRange(new object[] { "All", General.ORDER_TYPE_INTRADAY, General.ORDER_TYPE_DELIVERY });
			cmbIntraday.SelectedIndex = 0;
			cmbBuySell.Items.AddRange(new object[] { "All", General.BUY, General.SELL });
			cmbBuySell.SelectedIndex = 0;
			cmbOptionType.Items.AddRange(mstrArrOptionType);
		}

		private void SearchControl_Load(object sender, EventArgs e)
		{
			if (DesignMode) return;
			RefreshControls();
		}

		/// <summary>
		/// Refills the exchange and market lists from the exchange tables and blanks every filter.
		/// </summary>
		public void RefreshControls()
		{
			mobjUtilityEMS = UtilityEMS.GetInstance;
			mobjUtilityScript = UtilityScript.GetInstance;
			// Before the login has handed over the exchange tables there is nothing to list.
			if (mobjUtilityEMS.ValidExhangeIDs == null) return;
			System.Windows.Forms.ComboBox lcboExchanges = cmbExchanges, lcboMarkets = cmbMarket;
			mobjUtilityEMS.FillExchangeCombo(ref lcboExchanges, true);
			mobjUtilityEMS.FillMarketCombo(ref lcboMarkets, true);
			cmbSegments.Items.Clear();
			txtSymbol.Text = "";
			txtSeries.Text = "";
			EnableDisableContractRelatedControls(false);
			cmbIntraday.SelectedIndex = 0;
			cmbBuySell.SelectedIndex = 0;
			if (mobjLoginDetails != null && !mobjLoginDetails.HasSubUsers && mobjLoginDetails.UserBackOfficeId.Length > 0)
			{
				// A user without sub-users sees only his own account.
				txtAccount.Text = mobjLoginDetails.UserBackOfficeId;
				txtAccount.Enabled = false;
			}
			else
			{
				txtAccount.Enabled = true;
			}
		}

		/// <summary>Opens the scrip search; the picked scrips come back to ReceiveSelectedContract.</summary>
		private void btnSearchContract_Click(object sender, EventArgs e)
		{
			Search.frmSearchContracts lfrmSearch = new Search.frmSearchContracts();
			lfrmSearch.SelectionFinishedOnInterface += ReceiveSelectedContract;
			lfrmSearch.Show();
		}

		// The expiry combo the segment and enable logic speak of is the expiry control itself.
		private ExpiryDateControl.ExpiryDateControl cmbExpiryDate
		{
			get { return ctlExpiryDateControl; }
		}

		#region Row visibility

		public bool ShowExchange { get { return pnlExchange.Visible; } set { pnlExchange.Visible = value; } }
		public bool ShowMarket { get { return pnlMarket.Visible; } set { pnlMarket.Visible = value; } }
		public bool ShowSegment { get { return pnlSegment.Visible; } set { pnlSegment.Visible = value; } }
		public bool ShowSymbol { get { return pnlSymbol.Visible; } set { pnlSymbol.Visible = value; } }
		public bool ShowSeries { get { return pnlSeries.Visible; } set { pnlSeries.Visible = value; } }
		public bool ShowInstrumentType { get { return pnlInstrumentType.Visible; } set { pnlInstrumentType.Visible = value; } }
		public bool ShowExpiryDate
		{
			get { return pnlExpiryDate.Visible; }
			set { pnlExpiryDate.Visible = value; if (!value) AdjustPanelSecurityContractHeight(); }
		}
		public bool ShowStrikePrice { get { return pnlStrikePrice.Visible; } set { pnlStrikePrice.Visible = value; } }
		public bool ShowOptionType { get { return pnlOptionType.Visible; } set { pnlOptionType.Visible = value; } }
		public bool ShowIntraDay { get { return pnlIntraDay.Visible; } set { pnlIntraDay.Visible = value; } }
		public bool ShowBuySell { get { return pnlBuySell.Visible; } set { pnlBuySell.Visible = value; } }
		/// <summary>The day and the buy/sell rows together.</summary>
		public bool ShowIntraDayBuySell { get { return pnlIntraDay.Visible && pnlBuySell.Visible; } set { pnlIntraDay.Visible = value; pnlBuySell.Visible = value; } }
		public bool ShowAccount { get { return pnlAccount.Visible; } set { pnlAccount.Visible = value; } }
		public bool ShowProfile { get { return pnlProfile.Visible; } set { pnlProfile.Visible = value; } }
		/// <summary>The account and the profile rows together.</summary>
		public bool ShowBackOfficeNProfile { get { return pnlAccount.Visible && pnlProfile.Visible; } set { pnlAccount.Visible = value; pnlProfile.Visible = value; } }
		public bool ShowId { get { return pnlId.Visible; } set { pnlId.Visible = value; } }
		public bool ShowUserTypeSelection { get { return pnlUserType.Visible; } set { pnlUserType.Visible = value; } }
		public bool ShowAggregate { get { return rdoAggregate.Visible; } set { rdoAggregate.Visible = value; } }
		/// <summary>Passed on to the exchange tables when the exchange or market changes.</summary>
		public bool ShowDeliverySegments { get; set; }

		// The payment screens lay the same rows out; they show and hide them alike.
		public bool ShowExpiryDate_PaymentForm { get { return ShowExpiryDate; } set { ShowExpiryDate = value; } }
		public bool ShowStrikePrice_PaymentForm { get { return ShowStrikePrice; } set { ShowStrikePrice = value; } }
		public bool ShowOptionType_PaymentForm { get { return ShowOptionType; } set { ShowOptionType = value; } }
		public bool ShowIntraDayBuySell_PaymentForm { get { return ShowIntraDayBuySell; } set { ShowIntraDayBuySell = value; } }
		public bool ShowAggregate_PaymentForm { get { return ShowAggregate; } set { ShowAggregate = value; } }

		/// <summary>When set, the segment picks which contract fields may be filled.</summary>
		public bool DisableFields { get { return mblnDisableFields; } set { mblnDisableFields = value; } }
		/// <summary>When clear, the day and buy/sell rows stay disabled.</summary>
		public bool DisableBuyIntra { get { return mblnDisableBuyIntra; } set { mblnDisableBuyIntra = value; } }

		#endregion

		#region User selection

		public UtilityLoginDetails LoginDetails { get { return mobjLoginDetails; } set { mobjLoginDetails = value; } }
		public bool Individual { get { return rdoIndividual.Checked; } set { rdoIndividual.Checked = value; } }
		public bool Group { get { return rdoGroup.Checked; } set { rdoGroup.Checked = value; } }
		public bool Aggregate { get { return rdoAggregate.Checked; } set { rdoAggregate.Checked = value; } }
		public string Account { get { return txtAccount.Text; } set { txtAccount.Text = value; } }
		public string SelectedAccount { get { return txtAccount.Text.Trim(); } set { txtAccount.Text = value; } }
		public string SelectedLoginId { get { return txtAccount.Text.Trim(); } }
		public string SelectedId { get { return txtId.Text.Trim(); } set { txtId.Text = value; } }
		/// <summary>"Y" when the rows are grouped per user, else "N".</summary>
		public string SelectedGroup { get { return rdoGroup.Checked ? General.YESNO_Y : General.YESNO_N; } }
		/// <summary>"Y" when the rows are summed over all users, else "N".</summary>
		public string SelectedAggregate { get { return rdoAggregate.Checked ? General.YESNO_Y : General.YESNO_N; } }

		#endregion

		#region Exchange, market and segment

		public string selectedExchange { get { return cmbExchanges.Text; } set { cmbExchanges.Text = value; } }
		public string selectedMarket { get { return cmbMarket.Text; } set { cmbMarket.Text = value; } }
		public string selectedSegment { get { return cmbSegments.Text; } set { cmbSegments.Text = value; } }

		public string SelectedExchangeId
		{
			get { return mobjUtilityEMS == null ? "0" : mobjUtilityEMS.GetExchangeId(cmbExchanges.Text); }
			set { System.Windows.Forms.ComboBox lcbo = cmbExchanges; if (mobjUtilityEMS != null) mobjUtilityEMS.SetExchangeId(ref lcbo, value); }
		}
		public string SelectedMarketId
		{
			get { return mobjUtilityEMS == null ? "0" : mobjUtilityEMS.GetMarketId(cmbMarket.Text); }
			set { System.Windows.Forms.ComboBox lcbo = cmbMarket; if (mobjUtilityEMS != null) mobjUtilityEMS.SetMarketId(ref lcbo, value); }
		}
		public string SelectedSegmentId
		{
			get { return mobjUtilityEMS == null || cmbSegments.Text.Length == 0 ? "" : mobjUtilityEMS.GetSegmentId(cmbSegments.Text); }
			set { System.Windows.Forms.ComboBox lcbo = cmbSegments; if (mobjUtilityEMS != null) mobjUtilityEMS.SetSegmentId(ref lcbo, value); }
		}

		#endregion

		#region Scrip

		public string SelectedSymbol { get { return txtSymbol.Text.Trim(); } set { txtSymbol.Text = value; } }
		public string SelectedSeries { get { return txtSeries.Text.Trim(); } set { txtSeries.Text = value; } }
		public string SelectedInstrumentName { get { return txtInstrumentName.Text.Trim(); } set { txtInstrumentName.Text = value; } }
		public string SelectedDisplayExpiryDate { get { return ctlExpiryDateControl.ExpiryDate; } set { ctlExpiryDateControl.ExpiryDate = value; } }
		public string[] ExpiryDates { set { ctlExpiryDateControl.ExpiryDates = value; } }
		public string SelectedDisplayStrikePrice { get { return cboStrikePrice.Text.Trim(); } set { cboStrikePrice.Text = value; } }
		/// <summary>"All" and blank mean no option type.</summary>
		public string SelectedOptionType
		{
			get { return cmbOptionType.Text.Trim().ToUpper() == "ALL" ? "" : cmbOptionType.Text.Trim(); }
			set { cmbOptionType.Text = value; }
		}

		/// <summary>The expiry as the masters store it, "0" (as the masters' lookup gives for none) when none is picked; the books compare it as a number.</summary>
		public string SelectedLongExpiryDate
		{
			get
			{
				if (mobjUtilityScript == null || SelectedDisplayExpiryDate.Trim().Length == 0) return "0";
				return mobjUtilityScript.GetLongExpiryDateForScript(Conversions.ToInteger(SelectedExchangeId), SelectedDisplayExpiryDate, SelectedMarketId);
			}
		}

		/// <summary>The strike price as the masters store it, "" when none is picked.</summary>
		public string SelectedStrikePrice
		{
			get
			{
				if (SelectedDisplayStrikePrice.Length == 0) return "";
				return UtilityScript.GetActualStrikePrice(SelectedDisplayStrikePrice, Conversions.ToInteger(SelectedMarketId));
			}
		}

		/// <summary>The exchange tokens of the securities the symbol and series give.</summary>
		public long[] SelectedSecurityTokens
		{
			get
			{
				List<long> lobjTokens = new List<long>();
				if (mobjUtilityScript != null && SelectedSymbol.Length > 0)
				{
					ScriptCollection lobjScripts = mobjUtilityScript.GetSecurities(Conversions.ToInteger(SelectedExchangeId), Conversions.ToInteger(General.SELRANEX_EQUITY_VALUE), SelectedSymbol, "", "", "", SelectedSeries);
					for (int i = 0; i < lobjScripts.Count; i++) lobjTokens.Add(lobjScripts[i].Token);
				}
				return lobjTokens.ToArray();
			}
		}

		/// <summary>The tokens of the contracts the contract fields give.</summary>
		public long[] SelectedContractTokens
		{
			get
			{
				List<long> lobjTokens = new List<long>();
				if (mobjUtilityScript != null && SelectedSymbol.Length > 0 && Conversions.ToInteger(SelectedMarketId) > 0)
				{
					ScriptCollection lobjScripts = mobjUtilityScript.GetScrips(Conversions.ToInteger(SelectedExchangeId), Conversions.ToInteger(SelectedMarketId), SelectedSymbol, "", SelectedInstrumentName,
						SelectedDisplayExpiryDate, SelectedOptionType, "", "", "", "", "", "", "");
					for (int i = 0; i < lobjScripts.Count; i++)
					{
						ContractBase lobjContract = lobjScripts[i] as ContractBase;
						if (lobjContract == null) continue;
						if (SelectedDisplayStrikePrice.Length > 0 && lobjContract.DisplayStrikePrice != SelectedDisplayStrikePrice) continue;
						lobjTokens.Add(lobjContract.Token);
					}
				}
				return lobjTokens.ToArray();
			}
		}

		/// <summary>"" for all days, else the order type id of intraday or delivery.</summary>
		public string SelectDay
		{
			get
			{
				if (cmbIntraday.Text == General.ORDER_TYPE_INTRADAY) return General.ORDER_TYPE_INTRADAY_VALUE;
				if (cmbIntraday.Text == General.ORDER_TYPE_DELIVERY) return General.ORDER_TYPE_DELIVERY_VALUE;
				return "";
			}
		}

		/// <summary>"0" for both sides, else the buy or sell id.</summary>
		public string SelectedBuySell
		{
			get
			{
				if (cmbBuySell.Text == General.BUY) return General.BUY_VALUE;
				if (cmbBuySell.Text == General.SELL) return General.SELL_VALUE;
				return "0";
			}
			set
			{
				if (value == General.BUY_VALUE) cmbBuySell.Text = General.BUY;
				else if (value == General.SELL_VALUE) cmbBuySell.Text = General.SELL;
				else if (cmbBuySell.Items.Count > 0) cmbBuySell.SelectedIndex = 0;
			}
		}

		/// <summary>The repo maturity as the masters store it, "" when none is picked.</summary>
		public string SelectedRepoLongExpiryDate
		{
			get
			{
				if (mobjUtilityScript == null || SelectedMaturityDate.Trim().Length == 0) return "";
				return mobjUtilityScript.GetLongExpiryDateForScript(Conversions.ToInteger(SelectedExchangeId), SelectedMaturityDate, SelectedMarketId);
			}
		}

		#endregion
	}
}
