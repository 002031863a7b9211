/*
 * Turns one market-picture broadcast record into a single pipe-delimited text message. FillMessage
 * is called first: it copies the record's raw integer fields into private fields, and it
 * pre-formats a few of them as strings (last price, daily price range, indicative price).
 * GetMessage then reads that state, scales each raw price by a divisor chosen by segment, derives
 * the net change and its percentage, and joins everything with '|'. The instance holds the last
 * filled record, so GetMessage reflects whatever FillMessage most recently stored. Both methods
 * catch their own exceptions and log them, and neither rethrows.
 */
using System;

namespace DirectMessageController
{
    /// <summary>
    /// Implements IMessageSender. Each instance carries the state of one record between the
    /// FillMessage call and the GetMessage call.
    /// </summary>
    public class MarketPictureMessageBean : IMessageSender
    {

        /// <summary>
        /// Exposes the instrument code that FillMessage copies in. It is not written into the text
        /// that GetMessage builds.
        /// </summary>
        public long TOKEN
        {
            get { return token; }
            set { token = value; }
        }
        /// <summary>
        /// Appended as the first field of every message that GetMessage builds.
        /// </summary>
        private int MessageIdentifier = 60;
        private string Time;
        private int Exchange;
        private int Segment;
        private int CommonToken;
        private string InstrumentType;
        private string Symbol;
        private string Series;
        private string ExpiryDate;
        private int StrikePrice;
        private string OptionType;
        private int VolumeTradedToday;
        /// <summary>
        /// Kept as already-scaled, formatted text rather than a raw integer. GetMessage parses it
        /// back with Convert.ToDecimal to compute the net change.
        /// </summary>
        private string LastTradePrice;
        private char NetChangeIndicator;
        private int NetChange;
        private int NetChangePercentage;
        private int LastTradeQty;
        private string LastTradeTime;
        private int AvgTradePrice;
        private char TrdValueFlg;
        private char Trend;
        private int Quantity1;
        private int Price1;
        private int NumberOfOrders1;
        private int Quantity2;
        private int Price2;
        private int NumberOfOrders2;
        private int Quantity3;
        private int Price3;
        private int NumberOfOrders3;
        private int Quantity4;
        private int Price4;
        private int NumberOfOrders4;
        private int Quantity5;
        private int Price5;
        private int NumberOfOrders5;
        private int Quantity6;
        private int Price6;
        private int NumberOfOrders6;
        private int Quantity7;
        private int Price7;
        private int NumberOfOrders7;
        private int Quantity8;
        private int Price8;
        private int NumberOfOrders8;
        private int Quantity9;
        private int Price9;
        private int NumberOfOrders9;
        private int Quantity10;
        private int Price10;
        private int NumberOfOrders10;
        private int TotalBuyQty;
        private int TotalSellQty;
        private int ClosePrice;
        private int OpenPrice;
        private int HighPrice;
        private int LowPrice;
        private int Low52;
        private int High52;
        private int VALUETRADEDTODAY;
        private int NUMBEROFTRADESTODAY;
        private int UPPERCIRCUIT;
        private int LOWERCIRCUIT;
        private int BuyAvgPrice;
        private int SellAvgPrice;
        private string LastUpdateTime;
        private int TotalTradedValue;
        /// <summary>
        /// Built once in FillMessage as "lower-upper" from the circuit limits and appended to the
        /// message unchanged.
        /// </summary>
        private string DailyPriceRange;
        private long OpenInterest;
        private int CA;
        private int Indicative_Equilbrium_Qty;
        private string Indicative_Equilbrium_Price;
        private long token;

        /// <summary>
        /// Copies the broadcast record into fields. Prices mostly stay as raw integers here and are
        /// scaled later in GetMessage. pobjMessage must be a
        /// DirectMarketPictureBCastBase.SubStructure, or the cast throws and is caught below.
        /// </summary>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            try
            {
                DirectMarketPictureBCastBase.SubStructure objSelranexPicture = (DirectMarketPictureBCastBase.SubStructure)pobjMessage;
                this.Time = objSelranexPicture.Time;
                this.Exchange = objSelranexPicture.Source;
                this.Segment = objSelranexPicture.Market;
                this.CommonToken = objSelranexPicture.CommonCode;
                // Goes through the TOKEN setter into the token field. CommonToken is the code that
                // actually reaches the message text.
                this.TOKEN = objSelranexPicture.InstrumentCode;
                this.VolumeTradedToday = objSelranexPicture.Volume;
                // Segment 4 prices use the currency divisor and format, and every other segment
                // uses the plain price pair. The same split is repeated wherever a price is scaled
                // in this class.
                if (this.Segment == 4)
                    this.LastTradePrice = ((decimal)objSelranexPicture.LTP / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor);
                else
                    this.LastTradePrice = ((decimal)objSelranexPicture.LTP / Global.PriceDivisior).ToString(Global.PriceFormettor);
                this.LastTradeQty = objSelranexPicture.LastTradeQty;
                this.TrdValueFlg = objSelranexPicture.TradeValueFlag;
                this.Trend = objSelranexPicture.Trend;
                // No zero padding, so 9, 5 and 7 give "9:5:7". The int casts make each part print
                // as a number.
                this.LastTradeTime = (int)objSelranexPicture.LTP_Hour + ":" + (int)objSelranexPicture.LTP_Miniute + ":" + (int)objSelranexPicture.LTP_Second;

                this.AvgTradePrice = objSelranexPicture.WeightedAverage;

                // Depth levels 1-5 come from BuyPricePoints[0..4] and levels 6-10 from
                // SellPricePoints[0..4]. Both arrays need at least five entries, or an index
                // exception aborts the rest of the fill.
                this.Quantity1 = objSelranexPicture.BuyPricePoints[0].TotalBidQty;
                this.Price1 = objSelranexPicture.BuyPricePoints[0].BestBidRate;
                this.NumberOfOrders1 = objSelranexPicture.BuyPricePoints[0].NoOfBid;
                this.Quantity2 = objSelranexPicture.BuyPricePoints[1].TotalBidQty;
                this.Price2 = objSelranexPicture.BuyPricePoints[1].BestBidRate;
                this.NumberOfOrders2 = objSelranexPicture.BuyPricePoints[1].NoOfBid;
                this.Quantity3 = objSelranexPicture.BuyPricePoints[2].TotalBidQty;
                this.Price3 = objSelranexPicture.BuyPricePoints[2].BestBidRate;
                this.NumberOfOrders3 = objSelranexPicture.BuyPricePoints[2].NoOfBid;
                this.Quantity4 = objSelranexPicture.BuyPricePoints[3].TotalBidQty;
                this.Price4 = objSelranexPicture.BuyPricePoints[3].BestBidRate;
                this.NumberOfOrders4 = objSelranexPicture.BuyPricePoints[3].NoOfBid;
                this.Quantity5 = objSelranexPicture.BuyPricePoints[4].TotalBidQty;
                this.Price5 = objSelranexPicture.BuyPricePoints[4].BestBidRate;
                this.NumberOfOrders5 = objSelranexPicture.BuyPricePoints[4].NoOfBid;
                this.Quantity6 = objSelranexPicture.SellPricePoints[0].TotalBidQty;
                this.Price6 = objSelranexPicture.SellPricePoints[0].BestBidRate;
                this.NumberOfOrders6 = objSelranexPicture.SellPricePoints[0].NoOfBid;
                this.Quantity7 = objSelranexPicture.SellPricePoints[1].TotalBidQty;
                this.Price7 = objSelranexPicture.SellPricePoints[1].BestBidRate;
                this.NumberOfOrders7 = objSelranexPicture.SellPricePoints[1].NoOfBid;
                this.Quantity8 = objSelranexPicture.SellPricePoints[2].TotalBidQty;
                this.Price8 = objSelranexPicture.SellPricePoints[2].BestBidRate;
                this.NumberOfOrders8 = objSelranexPicture.SellPricePoints[2].NoOfBid;
                this.Quantity9 = objSelranexPicture.SellPricePoints[3].TotalBidQty;
                this.Price9 = objSelranexPicture.SellPricePoints[3].BestBidRate;
                this.NumberOfOrders9 = objSelranexPicture.SellPricePoints[3].NoOfBid;
                this.Quantity10 = objSelranexPicture.SellPricePoints[4].TotalBidQty;
                this.Price10 = objSelranexPicture.SellPricePoints[4].BestBidRate;
                this.NumberOfOrders10 = objSelranexPicture.SellPricePoints[4].NoOfBid;

                this.TotalBuyQty = objSelranexPicture.TotalBidQty;
                this.TotalSellQty = objSelranexPicture.TotalOfferQty;
                this.ClosePrice = objSelranexPicture.PreviousCloseRate;

                // In segment 1, an open rate of zero or less falls back to the raw indicative
                // equilibrium price. In every other segment the open rate is used even when it is
                // zero.
                if (Segment == 1 && objSelranexPicture.OpenRate <= 0)
                {
                    this.OpenPrice = objSelranexPicture.Indicative_Equilbrium_Price;
                }
                else
                {
                    this.OpenPrice = objSelranexPicture.OpenRate;
                }

                this.HighPrice = objSelranexPicture.HighRate;
                this.LowPrice = objSelranexPicture.LowRate;
                // Value feeds both VALUETRADEDTODAY and TotalTradedValue below, so the message
                // carries the same traded value twice. Each copy is scaled by the trade-value
                // flag.
                this.VALUETRADEDTODAY = objSelranexPicture.Value;
                this.NUMBEROFTRADESTODAY = objSelranexPicture.NoofTrades;
           
                this.UPPERCIRCUIT = objSelranexPicture.UpperCircuitLimit;
                this.LOWERCIRCUIT = objSelranexPicture.LowerCircuitLimit;
                // The last-update field simply repeats the record's Time.
                this.LastUpdateTime = Time;
                this.TotalTradedValue = objSelranexPicture.Value;

                // Example: with limits 9500 and 10500, a divisor of 100 and a "0.00" format, this
                // gives "95.00-105.00". The lower limit always comes first.
                if (Segment == 4)
                {
                    DailyPriceRange = (Convert.ToDecimal(objSelranexPicture.LowerCircuitLimit) / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor) + "-" + (Convert.ToDecimal(objSelranexPicture.UpperCircuitLimit) / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor);
                }
                else
                {
                    DailyPriceRange = (Convert.ToDecimal(objSelranexPicture.LowerCircuitLimit) / Global.PriceDivisior).ToString(Global.PriceFormettor) + "-" + (Convert.ToDecimal(objSelranexPicture.UpperCircuitLimit) / Global.PriceDivisior).ToString(Global.PriceFormettor);
                }
                this.OpenInterest = objSelranexPicture.OpenInterestQty;

                this.Indicative_Equilbrium_Qty = objSelranexPicture.Indicative_Equilbrium_Qty;
                // Stored as formatted text so that GetMessage can emit it directly as "qty@price"
                // for segment 1.
                if (Segment == 4)
                    this.Indicative_Equilbrium_Price = ((decimal)objSelranexPicture.Indicative_Equilbrium_Price / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor);
                else
                    this.Indicative_Equilbrium_Price = ((decimal)objSelranexPicture.Indicative_Equilbrium_Price / Global.PriceDivisior).ToString(Global.PriceFormettor);
            }
            catch (Exception error)
            {
                // Fields assigned before the failure keep their new values, and later fields keep
                // those of the previous record. A following GetMessage can therefore mix two
                // records.
                Global.WriteToLogFile("Error while FillMarketPictureMessage : " + error.Message);
            }
        }

        /// <summary>
        /// Produces the pipe-delimited message from the state left by FillMessage. Field positions
        /// are fixed, so inserting or removing an Append shifts every later field for whatever
        /// parses this text. Returns null if any step throws.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                System.Text.StringBuilder sbMessage = new System.Text.StringBuilder();
                sbMessage.Append(MessageIdentifier);
                sbMessage.Append("|");
                sbMessage.Append(Time);
                sbMessage.Append("|");
                sbMessage.Append(Exchange);
                sbMessage.Append("|");
                sbMessage.Append(Segment);
                sbMessage.Append("|");
                sbMessage.Append(CommonToken);
                sbMessage.Append("|");
                // These two extra separators leave two empty fields after CommonToken, which keeps
                // the later positions in place.
                sbMessage.Append("|");
                sbMessage.Append("|");
                sbMessage.Append(VolumeTradedToday);
                sbMessage.Append("|");
                sbMessage.Append(LastTradePrice);
                sbMessage.Append("|");
                // Rebuilds the raw last price by parsing the formatted LastTradePrice and
                // multiplying by the same divisor, then subtracts the raw close. Parsing and
                // formatting both use the current culture, so the round trip depends on them
                // matching. Any rounding done by the format carries into the result.
                int intNetChange = 0;
                if (Segment == 4)
                    intNetChange = (int)(Convert.ToDecimal(LastTradePrice) * Global.CurrencyPriceDivisior - ClosePrice);
                else
                    intNetChange = (int)(Convert.ToDecimal(LastTradePrice) * Global.PriceDivisior - ClosePrice);

                // Without any traded volume, the net change is forced to zero whatever the last
                // price says.
                if (VolumeTradedToday <= 0) intNetChange = 0;

                double intNetChangePer = 0;
                // This equals intNetChange * 100 / ClosePrice. Example: a change of 150 on a close
                // of 10000 gives 150/100 = 1.5, then 1.5/10000 = 0.00015, and times 10000 that is
                // 1.5, printed as "1.50". A close of zero or less leaves 0 and avoids dividing by
                // zero.
                if (ClosePrice > 0) intNetChangePer = (((intNetChange / (double)100.00) / ClosePrice) * 100 * 100);

                // Appended as the field's default value; FillMessage does not set it.
                sbMessage.Append(NetChangeIndicator);
                sbMessage.Append("|");
                // The net change is scaled back by the same divisor it was built with. The
                // percentage always uses two decimals, whatever the segment.
                if (Segment == 4)
                {
                    sbMessage.Append(((decimal)intNetChange / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                    sbMessage.Append("|");
                    sbMessage.Append(intNetChangePer.ToString("0.00"));
                    sbMessage.Append("|");
                }
                else
                {
                    sbMessage.Append(((decimal)intNetChange / Global.PriceDivisior).ToString(Global.PriceFormettor));
                    sbMessage.Append("|");
                    sbMessage.Append(intNetChangePer.ToString("0.00"));
                    sbMessage.Append("|");
                }
                sbMessage.Append(LastTradeQty);
                sbMessage.Append("|");
                sbMessage.Append(LastTradeTime);
                sbMessage.Append("|");
                // Like every price below, this converts a raw integer to decimal before dividing,
                // so fractional digits survive. It then formats with the segment's format string.
                if (Segment == 4)
                    sbMessage.Append(((decimal)AvgTradePrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)AvgTradePrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                // The ten depth levels are written in order as quantity, scaled price and order
                // count. Levels 1-5 are the buy side and 6-10 the sell side, matching how
                // FillMessage filled them.
                sbMessage.Append(Quantity1);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price1 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price1 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders1);
                sbMessage.Append("|");
                sbMessage.Append(Quantity2);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price2 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price2 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders2);
                sbMessage.Append("|");
                sbMessage.Append(Quantity3);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price3 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price3 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders3);
                sbMessage.Append("|");
                sbMessage.Append(Quantity4);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price4 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price4 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders4);
                sbMessage.Append("|");
                sbMessage.Append(Quantity5);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price5 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price5 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders5);
                sbMessage.Append("|");
                sbMessage.Append(Quantity6);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price6 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price6 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders6);
                sbMessage.Append("|");
                sbMessage.Append(Quantity7);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price7 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price7 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders7);
                sbMessage.Append("|");
                sbMessage.Append(Quantity8);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price8 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price8 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders8);
                sbMessage.Append("|");
                sbMessage.Append(Quantity9);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price9 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price9 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders9);
                sbMessage.Append("|");
                sbMessage.Append(Quantity10);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Price10 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Price10 / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                sbMessage.Append(NumberOfOrders10);
                sbMessage.Append("|");
                sbMessage.Append(TotalBuyQty);
                sbMessage.Append("|");
                sbMessage.Append(TotalSellQty);
                sbMessage.Append("|");
                // Close, open, high and low follow in that order, each scaled the same way as the
                // depth prices.
                if (Segment == 4)
                    sbMessage.Append(((decimal)ClosePrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)ClosePrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)OpenPrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)OpenPrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)HighPrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)HighPrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)LowPrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)LowPrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)Low52 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)Low52 / Global.PriceDivisior).ToString(Global.PriceFormettor));

                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)High52 / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)High52 / Global.PriceDivisior).ToString(Global.PriceFormettor));

                sbMessage.Append("|");
                // The divisor depends on TrdValueFlg. 'c' or 'C' keeps the value as it is, 'l' or
                // 'L' divides by 100, and any other flag, including an unset one, divides by
                // 10,000,000. Example: 250000000 with another flag gives 25.
                decimal decValueTradedToday = 0;

                if (TrdValueFlg == 'c' || TrdValueFlg == 'C') decValueTradedToday = VALUETRADEDTODAY;
                else if (TrdValueFlg == 'l' || TrdValueFlg == 'L') decValueTradedToday = ((decimal)VALUETRADEDTODAY / 100);
                else decValueTradedToday = ((decimal)VALUETRADEDTODAY / 10000000);
                // Segment 4 prints four decimals here and every other segment prints two.
                if (Segment == 4)
                    sbMessage.Append(decValueTradedToday.ToString("0.0000"));
                else
                    sbMessage.Append(decValueTradedToday.ToString("0.00"));
                sbMessage.Append("|");
                sbMessage.Append(NUMBEROFTRADESTODAY);
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)UPPERCIRCUIT / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)UPPERCIRCUIT / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)LOWERCIRCUIT / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)LOWERCIRCUIT / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)BuyAvgPrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)BuyAvgPrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                if (Segment == 4)
                    sbMessage.Append(((decimal)SellAvgPrice / Global.CurrencyPriceDivisior).ToString(Global.CurrencyFormettor));
                else
                    sbMessage.Append(((decimal)SellAvgPrice / Global.PriceDivisior).ToString(Global.PriceFormettor));
                sbMessage.Append("|");
                // Carries the same text as Time at the start of the message.
                sbMessage.Append(LastUpdateTime);
                sbMessage.Append("|");

                // Same flag rule as the traded-value field above, applied to the copy of Value
                // kept in TotalTradedValue.
                decimal decTotalTradedValue = 0;
                if (TrdValueFlg == 'c' || TrdValueFlg == 'C') decTotalTradedValue = TotalTradedValue;
                else if (TrdValueFlg == 'l' || TrdValueFlg == 'L') decTotalTradedValue = ((decimal)TotalTradedValue / 100);
                else decTotalTradedValue = ((decimal)TotalTradedValue / 10000000);

                if (Segment == 4)
                    sbMessage.Append(decTotalTradedValue.ToString("0.0000"));
                else
                    sbMessage.Append(decTotalTradedValue.ToString("0.00"));

                sbMessage.Append("|");
                sbMessage.Append(DailyPriceRange);
                sbMessage.Append("|");
                // OpenInterest is a long copied straight from the record and appended without
                // scaling.
                sbMessage.Append(OpenInterest);
                sbMessage.Append("|");
                // In segments other than 1, CA is the final field and the message has no trailing
                // separator.
                sbMessage.Append(CA);
                if (Segment == 1)
                {
                    sbMessage.Append("|");
                    sbMessage.Append("|");
                    sbMessage.Append("|");
                    sbMessage.Append(Indicative_Equilbrium_Qty + "@" + Indicative_Equilbrium_Price);
                }

                return sbMessage.ToString();
            }
            catch (Exception error)
            {
                // The error is logged and execution falls through to return null. Callers must
                // handle a null message.
                Global.WriteToLogFile("Error while GetMarketPictureMessage : " + error.Message);
            }
            return null;
        }
    }
}
