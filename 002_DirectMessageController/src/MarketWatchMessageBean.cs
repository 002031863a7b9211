/*
 * Turns one DirectMarketPictureBCastBase.SubStructure record into a pipe-delimited market-watch
 * text line. FillMessage copies the record into private fields and keeps prices as raw integers,
 * except the last traded price, which it stores already scaled as a decimal string. GetMessage
 * then reads those fields, scales the prices, derives the net change, the percentage change and
 * the traded value in crores, and appends every field in a fixed order. So FillMessage must run
 * before GetMessage on the same instance. Market 4 switches the price scaling between
 * Global.CurrencyPriceDivisior and Global.PriceDivisior. Both methods catch exceptions and log
 * them through Global.WriteToLogFile.
 */
using System;
using System.Text;

namespace DirectMessageController
{
    /// <summary>
    /// Holds the state of one record between FillMessage and GetMessage. Fields that FillMessage
    /// does not assign keep their defaults, so GetMessage writes them as 0, as an empty string for
    /// null, or as the '\0' character.
    /// </summary>
    public class MarketWatchMessageBean: IMessageSender
    {
        private string LogTime;
        private int Source;
        private int Market;
        private long Token;
        private long NseToken;
        private long ZalvitroToken;
        private int VolumeTradedToday;
        /// <summary>
        /// Unlike the other prices, this one is held already divided by the market's divisor, as a
        /// decimal string. GetMessage parses it back to compute the net change.
        /// </summary>
        private string LastTradePrice;
        private char NetChangeIndicator;
        private int NetChange;
        private int NetChangePercentage;
        private int LastTradeQuantity;
        private string LastTradeTime;
        private int AverageTradePrice;
        private int BuyQuantity;
        private int BuyPrice;
        private int TotalBuyQuantity;
        private int SellQuantity;
        private int SellPrice;
        private int TotalSellQuantity;
        private int ClosePrice;
        private int OpenPrice;
        private int HighPrice;
        private int LowPrice;
        private int YearlyLow;
        private int YearlyHigh;
        private int ValueTradedToday;
        private int NumberOfTradesToday;
        private int UpperCircuit;
        private int LowerCircuit;
        private int BuyExchange;
        private int SellExchange;
        private int AbsoluteLTPDiff;
        private long OpenInterest;
        private int UnderlyingLTP;
        private string LastUpdatedTime;
        private string Symbol;
        private string Series;
        private string InstrumentType;
        private string ExpiryDate;
        private int StrikePrice;
        private string OptionType;
        private string ISINNumber;
        private char ZALVITROGroup;
        private string ZALVITROSymbol;
        private int BoardLot;
        private int DaysToExpiry;
        private string ExchangeName;
        private string MarketName;
        private int Multiplier;
        private int PQFactor;
        private char TradingUnit;
        private string ExpiryDateDisplay;
        private int OpenInterest2;
        private int OpenInterestHigh;
        private int OpenInterestLow;
        private int SecurityKey_MW_EMT_Token;
        private int VELRORENYeild;
        private int FutureLTP;
        private int VolLTP;
        private int VolBid;
        private int VolAsk;
        /// <summary>
        /// Always written as the first field of the line GetMessage builds.
        /// </summary>
        private int MessageIdentifier = 61;

        /// <summary>
        /// Copies one record into the fields. pobjMessage must be a
        /// DirectMarketPictureBCastBase.SubStructure; any other object makes the cast throw, which
        /// is logged, and then every field keeps its earlier value. A failure partway through
        /// leaves the fields assigned before it updated and the rest unchanged.
        /// </summary>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            try
            {
                DirectMarketPictureBCastBase.SubStructure objSubStructure = (DirectMarketPictureBCastBase.SubStructure)pobjMessage;

                LogTime = objSubStructure.ReservedField8;
                Source = objSubStructure.Source;
                Market = objSubStructure.Market;
                Token = objSubStructure.CommonCode;
                // Only the ZALVITRO token is filled from this record. The NSE token is always sent as
                // 0.
                NseToken = 0;
                ZalvitroToken = objSubStructure.InstrumentCode;
                VolumeTradedToday = objSubStructure.Volume;
                // Example: with a divisor of 100, an LTP of 10250 becomes "102.5". The text
                // follows the current culture's decimal format, and GetMessage parses it back with
                // the same culture.
                if (Market == 4)
                    LastTradePrice = ((decimal)(objSubStructure.LTP) / Global.CurrencyPriceDivisior).ToString();
                else
                    LastTradePrice = ((decimal)(objSubStructure.LTP) / Global.PriceDivisior).ToString();

                LastTradeQuantity = objSubStructure.LastTradeQty;
                // The parts are joined without zero padding, so 9, 5 and 3 give "9:5:3". The int
                // casts make each part print as a number.
                LastTradeTime = (int)objSubStructure.LTP_Hour + ":" + (int)objSubStructure.LTP_Miniute + ":" + (int)objSubStructure.LTP_Second;
                AverageTradePrice = objSubStructure.WeightedAverage;
                // Only entry 0 of each price-point array is read. Each array must hold at least
                // one entry, or the indexing throws and the later fields keep their old values.
                BuyQuantity = objSubStructure.BuyPricePoints[0].TotalBidQty;
                BuyPrice = objSubStructure.BuyPricePoints[0].BestBidRate;
                TotalBuyQuantity = objSubStructure.TotalBidQty;
                SellQuantity = objSubStructure.SellPricePoints[0].TotalBidQty;
                SellPrice = objSubStructure.SellPricePoints[0].BestBidRate;
                TotalSellQuantity = objSubStructure.TotalOfferQty;
                ClosePrice = objSubStructure.PreviousCloseRate;
                OpenPrice = objSubStructure.OpenRate;
                HighPrice = objSubStructure.HighRate;
                LowPrice = objSubStructure.LowRate;
                ValueTradedToday = objSubStructure.Value;
                NumberOfTradesToday = objSubStructure.NoofTrades;
                UpperCircuit = objSubStructure.UpperCircuitLimit;
                LowerCircuit = objSubStructure.LowerCircuitLimit;
                OpenInterest = objSubStructure.OpenInterestQty;
                // TradingUnit later chooses how GetMessage scales the traded value to crores.
                TradingUnit = objSubStructure.TradeValueFlag;
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error while FillMarketWatchMessage : " + Ex.Message);
            }
        }

        /// <summary>
        /// Builds the line from the current field values, with a '|' after every field, including
        /// the last one. Readers of the line depend on the field order, so adding or moving an
        /// Append shifts every later field. If any step throws, for example when LastTradePrice
        /// cannot be parsed, the error is logged and the method returns null.
        /// </summary>
        public string GetMessage()
        {
            StringBuilder stb;
            int iNetChange;
            decimal ValueTradedToday_inCr;
            string sMessage;
            try
            {
                stb = new StringBuilder();
                stb.Append(MessageIdentifier);
                stb.Append("|");
                stb.Append(LogTime);
                stb.Append("|");
                stb.Append(Source);
                stb.Append("|");
                stb.Append(Market);
                stb.Append("|");
                stb.Append(Token);
                stb.Append("|");
                stb.Append(NseToken);
                stb.Append("|");
                stb.Append(ZalvitroToken);
                stb.Append("|");
                stb.Append(VolumeTradedToday);
                stb.Append("|");
                stb.Append(LastTradePrice);
                stb.Append("|");
                stb.Append(NetChangeIndicator);
                stb.Append("|");
                // Multiplying the scaled LastTradePrice by the same divisor restores the raw
                // price, so it can be subtracted from the raw ClosePrice. Example: with a divisor
                // of 100, a LastTradePrice of "102.5" and a ClosePrice of 10000 give 10250 - 10000
                // = 250.
                iNetChange = 0;
                if (Market == 4)
                    iNetChange = (int)(Convert.ToDecimal(LastTradePrice) * Global.CurrencyPriceDivisior - (ClosePrice));
                else
                    iNetChange = (int)(Convert.ToDecimal(LastTradePrice) * Global.PriceDivisior - (ClosePrice));
                // With no volume traded today, the net change is reported as zero, whatever the
                // two prices are.
                if (

                VolumeTradedToday <= 0)
                    iNetChange = 0;

                // The change is scaled back for output, so 250 becomes 2.5. The percentage is
                // taken against ClosePrice: 250 * 100 / 10000 gives 2.50. The currency market
                // prints four decimals and the others print two. A ClosePrice of zero prints "0"
                // instead of dividing.
                if (Market == 4)
                {
                    stb.Append((decimal)(iNetChange) / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    if (ClosePrice != 0)
                        stb.Append(((decimal)((iNetChange) * 100) / ClosePrice).ToString("0.0000"));
                    else
                        stb.Append("0");
                }
                else
                {
                    stb.Append((decimal)(iNetChange) / Global.PriceDivisior);
                    stb.Append("|");
                    if (ClosePrice != 0)
                        stb.Append(((decimal)((iNetChange) * 100) / (ClosePrice)).ToString("0.00"));
                    else
                        stb.Append("0");
                }

                stb.Append("|");
                stb.Append(LastTradeQuantity);
                stb.Append("|");
                stb.Append(LastTradeTime);
                stb.Append("|");
                // Both branches write the same fields in the same order and differ only in the
                // divisor applied to prices. A change to one branch must be matched in the other
                // to keep one layout across markets. Quantities, counts, exchanges and open
                // interest stay unscaled in both branches.
                if (Market == 4)
                {
                    stb.Append((decimal)AverageTradePrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append(BuyQuantity);
                    stb.Append("|");
                    stb.Append((decimal)BuyPrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append(TotalBuyQuantity);
                    stb.Append("|");
                    stb.Append(SellQuantity);
                    stb.Append("|");
                    stb.Append((decimal)SellPrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append(TotalSellQuantity);
                    stb.Append("|");
                    stb.Append((decimal)ClosePrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)OpenPrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)HighPrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)LowPrice / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)YearlyLow / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)YearlyHigh / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    // Converts the traded value to crores according to TradingUnit. 'c' or 'C'
                    // passes it through unchanged. 'l' or 'L' divides by 100, so 2500 becomes 25.
                    // Any other value, including the default '\0', divides by 10,000,000, so
                    // 50,000,000 becomes 5.
                    ValueTradedToday_inCr = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                    {
                        ValueTradedToday_inCr = ValueTradedToday;
                    }
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                    {
                        ValueTradedToday_inCr = (decimal)ValueTradedToday / 100;
                    }
                    else
                    {
                        ValueTradedToday_inCr = (decimal)ValueTradedToday / 10000000;
                    }
                    stb.Append(ValueTradedToday_inCr.ToString());
                    stb.Append("|");
                    stb.Append(NumberOfTradesToday);
                    stb.Append("|");
                    stb.Append((decimal)UpperCircuit / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)LowerCircuit / Global.CurrencyPriceDivisior);
                    stb.Append("|");
                    stb.Append(BuyExchange);
                    stb.Append("|");
                    stb.Append(SellExchange);
                    stb.Append("|");
                    stb.Append(AbsoluteLTPDiff);
                    stb.Append("|");
                    stb.Append(OpenInterest);
                    stb.Append("|");
                    stb.Append((decimal)UnderlyingLTP / Global.CurrencyPriceDivisior);
                }
                else
                {

                    stb.Append((decimal)AverageTradePrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append(BuyQuantity);
                    stb.Append("|");
                    stb.Append((decimal)BuyPrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append(TotalBuyQuantity);
                    stb.Append("|");
                    stb.Append(SellQuantity);
                    stb.Append("|");
                    stb.Append((decimal)SellPrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append(TotalSellQuantity);
                    stb.Append("|");
                    stb.Append((decimal)ClosePrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)OpenPrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)HighPrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)LowPrice / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)YearlyLow / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)YearlyHigh / Global.PriceDivisior);
                    stb.Append("|");
                    // Same crore conversion as in the currency branch.
                    ValueTradedToday_inCr = 0;
                    if (TradingUnit == 'c' || TradingUnit == 'C')
                    {
                        ValueTradedToday_inCr = ValueTradedToday;
                    }
                    else if (TradingUnit == 'l' || TradingUnit == 'L')
                    {
                        ValueTradedToday_inCr = (decimal)ValueTradedToday / 100;
                    }
                    else
                    {
                        ValueTradedToday_inCr = (decimal)ValueTradedToday / 10000000;
                    }
                    stb.Append(ValueTradedToday_inCr.ToString());
                    stb.Append("|");
                    stb.Append(NumberOfTradesToday);
                    stb.Append("|");
                    stb.Append((decimal)UpperCircuit / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append((decimal)LowerCircuit / Global.PriceDivisior);
                    stb.Append("|");
                    stb.Append(BuyExchange);
                    stb.Append("|");
                    stb.Append(SellExchange);
                    stb.Append("|");
                    stb.Append(AbsoluteLTPDiff);
                    stb.Append("|");
                    stb.Append(OpenInterest);
                    stb.Append("|");
                    stb.Append((decimal)UnderlyingLTP / Global.PriceDivisior);
                }
                // The descriptive fields follow with no scaling; StrikePrice in particular is
                // written as its raw integer.
                stb.Append("|");
                stb.Append(LastUpdatedTime);
                stb.Append("|");
                stb.Append(Symbol);
                stb.Append("|");
                stb.Append(Series);
                stb.Append("|");
                stb.Append(InstrumentType);
                stb.Append("|");
                stb.Append(ExpiryDate);
                stb.Append("|");
                stb.Append(StrikePrice);
                stb.Append("|");
                stb.Append(OptionType);
                stb.Append("|");
                stb.Append(ISINNumber);
                stb.Append("|");
                stb.Append(ZALVITROGroup);
                stb.Append("|");
                stb.Append(ZALVITROSymbol);
                stb.Append("|");
                stb.Append(BoardLot);
                stb.Append("|");
                stb.Append(DaysToExpiry);
                stb.Append("|");
                stb.Append(ExchangeName);
                stb.Append("|");
                stb.Append(MarketName);
                stb.Append("|");
                stb.Append(Multiplier);
                stb.Append("|");
                stb.Append(PQFactor);
                stb.Append("|");
                stb.Append(TradingUnit);
                stb.Append("|");
                stb.Append(ExpiryDateDisplay);
                stb.Append("|");
                stb.Append(OpenInterest2);
                stb.Append("|");
                stb.Append(OpenInterestHigh);
                stb.Append("|");
                stb.Append(OpenInterestLow);
                stb.Append("|");
                stb.Append(SecurityKey_MW_EMT_Token);
                stb.Append("|");
                stb.Append(VELRORENYeild);
                stb.Append("|");
                stb.Append(FutureLTP);
                stb.Append("|");
                stb.Append(VolLTP);
                stb.Append("|");
                stb.Append(VolBid);
                stb.Append("|");
                stb.Append(VolAsk);
                stb.Append("|");
                sMessage = stb.ToString();

            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchMessage : " + Ex.Message);
                return null;
            }
            return sMessage;
        }
    }
}
