/*
 * Each class here is a ConfigurationList for one kind of user or profile setting. Its constructor
 * hands the base two request names and installs a new editor of the matching type as
 * DetailControl. Typed properties then let a host reach that editor, its visibility flag and, on
 * most lists, the docking of the search panel. ListUserLicences passes null in place of the second
 * name, and it adds Initialize, which loads the list through RefreshList.
 */
namespace UserConfiguration
{
    /// <summary>The rights and limits of a user or profile; RightsLimits edits one.</summary>
    public class ListRightLimits : ConfigurationList
    {
        /// <summary>
        /// The editor is created with the list, so RightsLimits never returns null unless
        /// DetailControl is later replaced from elsewhere.
        /// </summary>
        public ListRightLimits() : base("ListRightsLimits", "DeleteRightsLimits") { DetailControl = new RightsLimits(); }
        /// <summary>
        /// The getter casts DetailControl, so if DetailControl holds an editor of another type,
        /// reading this throws InvalidCastException; assigning null is ignored and the current
        /// editor stays.
        /// </summary>
        public RightsLimits RightsLimits { get { return (RightsLimits)DetailControl; } set { if (value != null) DetailControl = value; } }
        public bool ShowRightsLimits { get { return ShowDetail; } set { ShowDetail = value; } }
        /// <summary>
        /// True only while the search panel is docked to the top; setting false sets
        /// DockStyle.None, which keeps the panel's current bounds instead of restoring an earlier
        /// layout.
        /// </summary>
        public bool MakeDockableSearchPnl { get { return pnlSearch.Dock == System.Windows.Forms.DockStyle.Top; } set { pnlSearch.Dock = value ? System.Windows.Forms.DockStyle.Top : System.Windows.Forms.DockStyle.None; } }
    }

    /// <summary>The contract margins of a user or profile.</summary>
    public class ListContractMargin : ConfigurationList
    {
        /// <summary>
        /// Same pattern as ListRightLimits: the list owns a new ContractMargin editor from the
        /// start.
        /// </summary>
        public ListContractMargin() : base("ListContractMargin", "DeleteContractMargin") { DetailControl = new ContractMargin(); }
        /// <summary>
        /// Null assignments are ignored; a DetailControl of any other type makes the getter throw
        /// on the cast.
        /// </summary>
        public ContractMargin ContractMargin { get { return (ContractMargin)DetailControl; } set { if (value != null) DetailControl = value; } }
        public bool ShowContractMargin { get { return ShowDetail; } set { ShowDetail = value; } }
        public bool MakeSearchPnlDockable { get { return pnlSearch.Dock == System.Windows.Forms.DockStyle.Top; } set { pnlSearch.Dock = value ? System.Windows.Forms.DockStyle.Top : System.Windows.Forms.DockStyle.None; } }
    }

    /// <summary>The mark-to-market limits of a user or profile.</summary>
    public class ListMarkToMarket : ConfigurationList
    {
        /// <summary>
        /// Creates its MarkToMarket editor up front, so the typed getter works straight after
        /// construction.
        /// </summary>
        public ListMarkToMarket() : base("ListMarkToMarket", "DeleteMarkToMarket") { DetailControl = new MarkToMarket(); }
        public MarkToMarket MarkToMarket { get { return (MarkToMarket)DetailControl; } set { if (value != null) DetailControl = value; } }
        public bool ShowMarkToMarket { get { return ShowDetail; } set { ShowDetail = value; } }
    }

    /// <summary>The trading rights of a user or profile; TradingRights edits one.</summary>
    public class ListTradingRights : ConfigurationList
    {
        /// <summary>
        /// The TradingRights editor created here is the one hosts reach through the TradingRights
        /// property.
        /// </summary>
        public ListTradingRights() : base("ListTradingRights", "DeleteTradingRights") { DetailControl = new TradingRights(); }
        public TradingRights TradingRights { get { return (TradingRights)DetailControl; } set { if (value != null) DetailControl = value; } }
        public bool ShowTradingRights { get { return ShowDetail; } set { ShowDetail = value; } }
        public bool MakeSearchPnlDockable { get { return pnlSearch.Dock == System.Windows.Forms.DockStyle.Top; } set { pnlSearch.Dock = value ? System.Windows.Forms.DockStyle.Top : System.Windows.Forms.DockStyle.None; } }
    }

    /// <summary>The risk preferences of a user or profile; RiskPreferences edits one.</summary>
    public class ListRiskPreferences : ConfigurationList
    {
        /// <summary>
        /// RiskPreferences is created here and reached through the typed property below.
        /// </summary>
        public ListRiskPreferences() : base("ListRiskPreferences", "DeleteRiskPreferences") { DetailControl = new RiskPreferences(); }
        public RiskPreferences RiskPreferences { get { return (RiskPreferences)DetailControl; } set { if (value != null) DetailControl = value; } }
        public bool ShowRiskPreferences { get { return ShowDetail; } set { ShowDetail = value; } }
        public bool MakeDockableSearchPnl { get { return pnlSearch.Dock == System.Windows.Forms.DockStyle.Top; } set { pnlSearch.Dock = value ? System.Windows.Forms.DockStyle.Top : System.Windows.Forms.DockStyle.None; } }
    }

    /// <summary>The client licences in use, read only.</summary>
    public class ListUserLicences : ConfigurationList
    {
        /// <summary>
        /// Null is passed in place of the second request name.
        /// </summary>
        public ListUserLicences() : base("ListUserLicences", null) { }
        /// <summary>Reads the licences from the server.</summary>
        public void Initialize() { RefreshList(); }
    }
}
