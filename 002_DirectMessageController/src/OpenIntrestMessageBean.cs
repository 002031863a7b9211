/*
 * Turns one open-interest record into a short pipe-separated message. FillMessage casts the
 * incoming object to OpenIntrestBCastBase.OpenInterestDetail and copies its exchange source,
 * market segment, common code, instrument id and open-interest quantity. GetMessage writes the
 * identifier and four of those values. Call FillMessage first: until then Exchange, Segment,
 * CommonToken and OpenInterest are zero. Errors in either method are logged and not thrown.
 */
using System;
using System.Text;

namespace DirectMessageController
{
    public class OpenIntrestMessageBean : IMessageSender 
    {
        #region "UDP Message Texts"
        int MessageIdentifier = 70 ;
        string Time;
        int Exchange = 0;
        int Segment = 0;
        int CommonToken = 0;
        long token;
        /// <summary>
        /// Set from the record's InstrumentId and exposed so callers can read which instrument the
        /// bean holds; it is not written into the message text.
        /// </summary>
        public long TOKEN
        {
            get { return token; }
            set { token = value; }
        }
        string InstrumentType;
        string Symbol;
        string Series;
        string ExpiryDate;
        int StrikePrice;
        string OptionType;
        int VolumeTradedToday;
        string LastTradePrice;
        char NetChangeIndicator;
        int NetChange;
        int NetChangePercentage;
        int LastTradeQty;
        string LastTradeTime;
        int AvgTradePrice;
        char TrdValueFlg;
        char Trend;
        int Quantity1;
        int Price1;
        int NumberOfOrders1;
        int Quantity2;
        int Price2;
        int NumberOfOrders2;
        int Quantity3;
        int Price3;
        int NumberOfOrders3;
        int Quantity4;
        int Price4;
        int NumberOfOrders4;
        int Quantity5;
        int Price5;
        int NumberOfOrders5;
        int Quantity6;
        int Price6;
        int NumberOfOrders6;
        int Quantity7;
        int Price7;
        int NumberOfOrders7;
        int Quantity8;
        int Price8;
        int NumberOfOrders8;
        int Quantity9;
        int Price9;
        int NumberOfOrders9;
        int Quantity10;
        int Price10;
        int NumberOfOrders10;
        int TotalBuyQty;
        int TotalSellQty;
        int ClosePrice;
        int OpenPrice;
        int HighPrice;
        int LowPrice;
        int Low52;
        int High52;
        int VALUETRADEDTODAY;
        int NUMBEROFTRADESTODAY;
        int UPPERCIRCUIT;
        int LOWERCIRCUIT;
        int BuyAvgPrice;
        int SellAvgPrice;
        string LastUpdateTime;
        int TotalTradedValue;
        string DailyPriceRange;
        Int64 OpenInterest = 0;
        int CA;
        
        #endregion

        #region IMessageSender Members

        /// <summary>
        /// pobjMessageType is ignored. OpenInterest takes the int quantity widened to Int64. If the
        /// cast fails, the error is logged and the previous values stay in place.
        /// </summary>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            try
            {
                OpenIntrestBCastBase.OpenInterestDetail objMessage = (OpenIntrestBCastBase.OpenInterestDetail)pobjMessage;

                Exchange = objMessage.Source;
                Segment = objMessage.Market;
                CommonToken = objMessage.CommonCode;
                TOKEN = objMessage.InstrumentId;
                OpenInterest = objMessage.OpenInterestQty;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while FillMarketPictureMessage : " + ex.Message);
            }

        }

        /// <summary>
        /// Example: Source 1, Market 2, CommonCode 500 and quantity 1500 give "70||1|2|500|1500|".
        /// No price scaling is applied here. Returns null when an exception is caught.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                StringBuilder objStringBulder = new StringBuilder();

                objStringBulder.Append(MessageIdentifier);
                objStringBulder.Append(Global.gstrMessageSeprator);
                // The second separator right after the first leaves the second field empty, so
                // Exchange is the third field.
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Exchange);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Segment);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(CommonToken);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(OpenInterest);
                objStringBulder.Append(Global.gstrMessageSeprator);
                return objStringBulder.ToString();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketPictureMessage : " + ex.Message);

            }
            return null;
        }

        #endregion
    }
}
