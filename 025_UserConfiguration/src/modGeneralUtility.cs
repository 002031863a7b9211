using System.ComponentModel;
using System.Windows.Forms;

namespace UserConfiguration
{
    /// <summary>
    /// The screen helpers the configuration controls share with the program's own forms: order
    /// types, category ids and clearing a contract selector.
    /// </summary>
    internal static class modGeneralUtility
    {
        /// <summary>True while a designer hosts the control, when no masters are loaded.</summary>
        public static bool IsInDesignerMode
        {
            get { return LicenseManager.UsageMode == LicenseUsageMode.Designtime; }
        }

        /// <summary>Intraday first and delivery second, as the order-type lists are read back.</summary>
        public static void FillOrderType(ref GUI.cmpCombobox pcboExchange, ref GUI.cmpCombobox pcboMarket, ref GUI.cmpCombobox pcboSegment, ref ListBox plbxOrderType)
        {
            plbxOrderType.Items.Clear();
            plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY);
            plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY);
        }

        /// <summary>The category's type id (CTGRY_*_VALUE), as the EMS tables number it; "" for no known category.</summary>
        public static string GetCategoryTypeId(string pstrCategory)
        {
            return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetCategory(pstrCategory);
        }

        /// <summary>Empties the five contract fields without firing the selector's change events.</summary>
        public static void ClearContract(ref ContractSelector.ContractSelector pobjContractSelector)
        {
            pobjContractSelector.DoNotFireAnyEvents = true;
            pobjContractSelector.InstrumentName = "";
            pobjContractSelector.Symbol = "";
            pobjContractSelector.ExpiryDate = "";
            pobjContractSelector.DisplayStrikePrice = "";
            pobjContractSelector.OptionType = "";
            pobjContractSelector.DoNotFireAnyEvents = false;
        }
    }
}
