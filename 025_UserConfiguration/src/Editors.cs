namespace UserConfiguration
{
    /// <summary>What a user or profile may trade: which exchange, market, segment and instrument, buy or sell.</summary>
    public class TradingRights : ConfigurationEditor
    {
        public TradingRights() : base("AddTradingRights", "EditTradingRights",
            "TRExchange", "Exchange", "TRMarket", "Market", "TRSegment", "Segment", "TRInstrumentType", "Instrument Type",
            "TRSymbol", "Symbol", "TRBuyAllowed", "Buy Allowed (Y/N)", "TRSellAllowed", "Sell Allowed (Y/N)",
            "TRSecurityGroup", "Security Group", "TRType", "Type", "TRUserLevel", "User Level", "TRBrokerId", "Broker Id") { }

        private long NumberOf(string pstrField) { long llngValue; return long.TryParse(Box(pstrField).Text, out llngValue) ? llngValue : 0; }
        public long SecurityGroup { get { return NumberOf("TRSecurityGroup"); } set { Box("TRSecurityGroup").Text = value.ToString(); } }
        public long Type { get { return NumberOf("TRType"); } set { Box("TRType").Text = value.ToString(); } }
        public long UserLevel { get { return NumberOf("TRUserLevel"); } set { Box("TRUserLevel").Text = value.ToString(); } }
        public long BrokerId { get { return NumberOf("TRBrokerId"); } set { Box("TRBrokerId").Text = value.ToString(); } }
        /// <summary>The list the control came from; it is shown again when the control closes.</summary>
        public ListTradingRights ListTradingRights { get { return (ListTradingRights)HostList; } set { HostList = value; } }

        public override string ValidateValues()
        {
            if (Box("TRExchange").Text.Trim() == "") return "Please select the exchange.";
            return base.ValidateValues();
        }
    }

    /// <summary>How a user's or profile's positions are watched: loss limits and automatic square-off.</summary>
    public class RiskPreferences : ConfigurationEditor
    {
        public RiskPreferences() : base("AddRiskPreferences", "EditRiskPreferences",
            "RPExchange", "Exchange", "RPMarket", "Market", "RPMaxLoss", "Maximum Loss", "RPAlertPercent", "Alert at (%)",
            "RPSquareOffPercent", "Square Off at (%)", "RPAutoSquareOff", "Auto Square Off (Y/N)") { }
        public ListRiskPreferences ListRiskPreferences { get { return (ListRiskPreferences)HostList; } set { HostList = value; } }
    }

    /// <summary>The margin a user or profile is charged on a contract.</summary>
    public class ContractMargin : ConfigurationEditor
    {
        public ContractMargin() : base("AddContractMargin", "EditContractMargin",
            "CMExchange", "Exchange", "CMMarket", "Market", "CMInstrumentType", "Instrument Type", "CMSymbol", "Symbol",
            "CMExpiryDate", "Expiry Date", "CMMarginType", "Margin Type", "CMMarginPercent", "Margin (%)", "CMMarginAmount", "Margin Amount") { }
    }

    /// <summary>The mark-to-market loss levels at which a user or profile is alerted and squared off.</summary>
    public class MarkToMarket : ConfigurationEditor
    {
        public MarkToMarket() : base("AddMarkToMarket", "EditMarkToMarket",
            "MTMExchange", "Exchange", "MTMMarket", "Market", "MTMLimit", "MTM Limit", "MTMAlertPercent", "Alert at (%)",
            "MTMSquareOffPercent", "Square Off at (%)") { }
    }
}
