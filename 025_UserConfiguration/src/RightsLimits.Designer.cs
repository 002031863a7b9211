using System.Drawing;
using System.Windows.Forms;

namespace UserConfiguration
{
    public partial class RightsLimits
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) components.Dispose();
            base.Dispose(disposing);
        }

        internal GUI.cmpPanel pnlProfile;
        internal GUI.cmpCombobox cboUserProfileLevel;
        internal Label lblLoginId;
        internal GUI.cmpTextbox txtUSLOGINID;
        internal Label lblUSID;
        internal GUI.cmpTextbox txtUSBackOfficeId;
        internal GUI.cmpButton btnFindUser;
        internal Label lblPFName;
        internal GUI.cmpTextbox txtUSProfileId;
        internal GUI.cmpButton btnProfileSearch;
        internal GUI.cmpCombobox cboRLCategory;
        internal GUI.cmpCombobox cboRLExchange;
        internal GUI.cmpCombobox cboRLMarket;
        internal GUI.cmpCombobox cboRLSegment;
        internal GUI.cmpCombobox cboRLCommInstType;
        internal ListBox lbxRLOrderType;
        internal GUI.cmpPanel pnlSymbolSeries;
        internal GUI.cmpTextbox txtRLSymbol;
        internal GUI.cmpCombobox txtRLSeries;
        internal GUI.cmpButton btnFindSymbol;
        internal ContractSelector.ContractSelector ctlContractSelector;
        internal GUI.cmpButton btnSelectContract;
        internal GUI.cmpButton btnClearContract;
        internal Label lblRLMaxOrderQuantity;
        internal GUI.cmpTextbox txtRLMaxOrderQuantity;
        internal GUI.cmpTextbox txtRLMaxOrderValue;
        internal GUI.cmpTextbox txtRLTotalOrderQuantity;
        internal GUI.cmpTextbox txtRLTotalOrderValue;
        internal GUI.cmpTextbox txtRLTotalNetQuantity;
        internal GUI.cmpTextbox txtRLTurnoverLimit;
        internal GUI.cmpTextbox txtRLTradeTurnoverLimit;
        internal GUI.cmpTextbox txtRLGrossExposure;
        internal GUI.cmpTextbox txtRLNetExposure;
        internal GUI.cmpTextbox txtRLTotalBuyAmount;
        internal GUI.cmpTextbox txtRLTotalSellAmount;
        internal GUI.cmpTextbox txtRLBuyOutstandingAmount;
        internal GUI.cmpTextbox txtRLSellOutstandingAmount;
        internal GUI.cmpButton btnSubmit;
        internal GUI.cmpButton cmdCancel;

        private int mintNextRow;

        /// <summary>Adds a label and its input on the next row of one of the two columns.</summary>
        private T Place<T>(T pobjControl, string pstrLabel, int pintColumn, int pintRow, out Label pobjLabel) where T : Control
        {
            int lintX = pintColumn == 0 ? 8 : 380;
            int lintY = 8 + pintRow * 26;
            pobjLabel = new Label { Text = pstrLabel, Location = new Point(lintX, lintY + 3), Size = new Size(170, 20) };
            pobjControl.Location = new Point(lintX + 175, lintY);
            if (pobjControl.Width > 180 || pobjControl.Width < 60) pobjControl.Width = 180;
            Controls.Add(pobjLabel);
            Controls.Add(pobjControl);
            return pobjControl;
        }

        private T Place<T>(T pobjControl, string pstrLabel, int pintColumn, int pintRow) where T : Control
        {
            Label lobjLabel;
            return Place(pobjControl, pstrLabel, pintColumn, pintRow, out lobjLabel);
        }

        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            SuspendLayout();
            AutoScroll = true;
            Size = new Size(750, 405);

            pnlProfile = new GUI.cmpPanel();
            pnlProfile.Location = new Point(0, 0);
            pnlProfile.Size = new Size(740, 80);
            cboUserProfileLevel = new GUI.cmpCombobox { Location = new Point(183, 4), Width = 120, DropDownStyle = ComboBoxStyle.DropDownList };
            lblLoginId = new Label { Text = "Login Id", Location = new Point(8, 32), AutoSize = true };
            txtUSLOGINID = new GUI.cmpTextbox { Location = new Point(183, 28), Width = 120 };
            lblUSID = new Label { Text = "Back Office Id", Location = new Point(380, 32), AutoSize = true };
            txtUSBackOfficeId = new GUI.cmpTextbox { Location = new Point(555, 28), Width = 120 };
            btnFindUser = new GUI.cmpButton { Text = "...", Location = new Point(680, 27), Width = 30 };
            lblPFName = new Label { Text = "Profile", Location = new Point(8, 56), AutoSize = true };
            txtUSProfileId = new GUI.cmpTextbox { Location = new Point(183, 52), Width = 120 };
            btnProfileSearch = new GUI.cmpButton { Text = "...", Location = new Point(308, 51), Width = 30 };
            pnlProfile.Controls.Add(new Label { Text = "Level", Location = new Point(8, 8), AutoSize = true });
            pnlProfile.Controls.AddRange(new Control[] { cboUserProfileLevel, lblLoginId, txtUSLOGINID, lblUSID, txtUSBackOfficeId, btnFindUser, lblPFName, txtUSProfileId, btnProfileSearch });
            Controls.Add(pnlProfile);

            int lintRow = 3;
            cboRLCategory = Place(new GUI.cmpCombobox(), "Category", 0, lintRow);
            cboRLExchange = Place(new GUI.cmpCombobox(), "Exchange", 1, lintRow++);
            cboRLMarket = Place(new GUI.cmpCombobox(), "Market", 0, lintRow);
            cboRLSegment = Place(new GUI.cmpCombobox(), "Segment", 1, lintRow++);
            cboRLCommInstType = Place(new GUI.cmpCombobox(), "Instrument Type", 0, lintRow);
            lbxRLOrderType = Place(new ListBox { Height = 36, SelectionMode = SelectionMode.MultiExtended }, "Product", 1, lintRow++);
            lintRow++;

            pnlSymbolSeries = new GUI.cmpPanel { Location = new Point(0, 8 + lintRow * 26), Size = new Size(740, 26) };
            txtRLSymbol = new GUI.cmpTextbox { Location = new Point(183, 0), Width = 120 };
            txtRLSeries = new GUI.cmpCombobox { Location = new Point(555, 0), Width = 120 };
            btnFindSymbol = new GUI.cmpButton { Text = "...", Location = new Point(308, 0), Width = 30 };
            pnlSymbolSeries.Controls.Add(new Label { Text = "Symbol", Location = new Point(8, 3), AutoSize = true });
            pnlSymbolSeries.Controls.Add(new Label { Text = "Series / Group", Location = new Point(380, 3), AutoSize = true });
            pnlSymbolSeries.Controls.AddRange(new Control[] { txtRLSymbol, btnFindSymbol, txtRLSeries });
            Controls.Add(pnlSymbolSeries);
            lintRow++;

            ctlContractSelector = new ContractSelector.ContractSelector { Location = new Point(8, 8 + lintRow * 26), Width = 600 };
            btnSelectContract = new GUI.cmpButton { Text = "Select", Location = new Point(620, 8 + lintRow * 26), Width = 55 };
            btnClearContract = new GUI.cmpButton { Text = "Clear", Location = new Point(680, 8 + lintRow * 26), Width = 55 };
            Controls.AddRange(new Control[] { ctlContractSelector, btnSelectContract, btnClearContract });
            lintRow += 3;

            Label lobjLabel;
            txtRLMaxOrderQuantity = Place(new GUI.cmpTextbox(), "* Single Max Order Qty/Lot", 0, lintRow, out lobjLabel);
            lblRLMaxOrderQuantity = lobjLabel;
            txtRLMaxOrderValue = Place(new GUI.cmpTextbox(), "Single Max Order Value", 1, lintRow++);
            txtRLTotalOrderQuantity = Place(new GUI.cmpTextbox(), "Total Order Quantity", 0, lintRow);
            txtRLTotalOrderValue = Place(new GUI.cmpTextbox(), "Total Order Value", 1, lintRow++);
            txtRLTotalNetQuantity = Place(new GUI.cmpTextbox(), "Total Net Quantity", 0, lintRow);
            txtRLTurnoverLimit = Place(new GUI.cmpTextbox(), "Turnover Limit", 1, lintRow++);
            txtRLTradeTurnoverLimit = Place(new GUI.cmpTextbox(), "Trade Turnover Limit", 0, lintRow);
            txtRLGrossExposure = Place(new GUI.cmpTextbox(), "Gross Exposure", 1, lintRow++);
            txtRLNetExposure = Place(new GUI.cmpTextbox(), "Net Exposure", 0, lintRow);
            txtRLTotalBuyAmount = Place(new GUI.cmpTextbox(), "Total Buy Amount", 1, lintRow++);
            txtRLTotalSellAmount = Place(new GUI.cmpTextbox(), "Total Sell Amount", 0, lintRow);
            txtRLBuyOutstandingAmount = Place(new GUI.cmpTextbox(), "Buy Outstanding Amount", 1, lintRow++);
            txtRLSellOutstandingAmount = Place(new GUI.cmpTextbox(), "Sell Outstanding Amount", 0, lintRow++);

            btnSubmit = new GUI.cmpButton { Text = "&Submit", Location = new Point(555, 8 + lintRow * 26), Width = 80 };
            cmdCancel = new GUI.cmpButton { Text = "&Cancel", Location = new Point(640, 8 + lintRow * 26), Width = 80 };
            Controls.Add(btnSubmit);
            Controls.Add(cmdCancel);

            Load += RightsLimits_Load;
            cboUserProfileLevel.SelectedIndexChanged += cboUserProfileLevel_SelectedIndexChanged;
            cboRLCategory.SelectedIndexChanged += cboRLCategory_SelectedIndexChanged;
            cboRLExchange.SelectedIndexChanged += cboRLExchange_SelectedIndexChanged;
            cboRLMarket.SelectedIndexChanged += cboRLMarket_SelectedIndexChanged;
            cboRLCommInstType.SelectedIndexChanged += cboRLCommInstType_SelectedIndexChanged;
            btnFindUser.Click += btnFindUser_Click;
            btnProfileSearch.Click += btnProfileSearch_Click;
            btnSubmit.Click += btnSubmit_Click;
            cmdCancel.Click += cmdCancel_Click;
            btnClearContract.Click += btnClearContract_Click;
            btnSelectContract.Click += btnSelectContract_Click;
            ResumeLayout(false);
        }
    }
}
