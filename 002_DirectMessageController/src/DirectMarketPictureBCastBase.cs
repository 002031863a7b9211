/*
 * Abstract base for market-picture broadcast handlers. A subclass implements MessageProcess to
 * decode the raw bytes into the protected header fields and the public objSubStructure. Each
 * instrument record carries buy and sell price-point arrays whose length follows NoOfPricePoints.
 * TimeofBroadTick joins the header's time parts into one string for subclasses to use.
 */
using System;

namespace DirectMessageController
{
    public abstract class DirectMarketPictureBCastBase : IMessageProcessor
    {

        #region Abstract Member Functions
        public abstract void MessageProcess(byte[] pobjBytes);
        #endregion

        #region Common Member Variables
        protected int MessageType;
        protected int ReservedField1;
        protected int ReservedField2;
        protected UInt16 ReservedField3;
        protected short Hour;
        protected short Minute;
        protected short Second;
        protected short Millisecond;
        protected short ReservedField4;
        protected short ReservedField5;
        protected short NoOfRecs;
        /// <summary>
        /// Starts null; a subclass assigns it, and callers read it through this public field.
        /// </summary>
        public SubStructure objSubStructure;
        #endregion

        #region Sunsiructure
        /// <summary>
        /// Holds one instrument record, with its trade, rate and circuit-limit values as integers
        /// plus the open-interest fields.
        /// </summary>
        public class SubStructure
        {
            #region Common CM F&O Structure
            private short mshtNoOfPricePoints;
            public int CommonCode;
            public int Source;
            public int Market;
            public string Time;
            public long InstrumentCode;
            public int NoofTrades;
            public int Volume;
            public int Value;
            public char TradeValueFlag;
            public char Trend;
            public char SixLakhFlag;
            public char ReservedField7;

            public short MarketType;
            public short SessionNo;
            public char LTP_Hour;
            public char LTP_Miniute;
            public char LTP_Second;
            public string LTP_MiliSecond;
            public string ReservedField8;
            public short ReservedField9;
            public Int64 TimeStamp;
            public int CloseRate;
            public int LastTradeQty;
            public int LTP;
            public int OpenRate;
            public int PreviousCloseRate;
            public int HighRate;
            public int LowRate;
            public int ReservedField6;
            public int Indicative_Equilbrium_Price;
            public int Indicative_Equilbrium_Qty;
            public int TotalBidQty;
            public int TotalOfferQty;
            public int LowerCircuitLimit;
            public int UpperCircuitLimit;
            public int WeightedAverage;
            public PricePoint[] BuyPricePoints;
            public PricePoint[] SellPricePoints;
            public int Filler;

            public int OpenInterestQty;
            public Int64 OpenInterestValue;
            public int OpenInterestChange;

            /// <summary>
            /// Setting this sizes both price-point arrays, which start null, so set it before
            /// indexing BuyPricePoints or SellPricePoints. Array.Resize creates an array when the
            /// reference is null and keeps existing entries up to the new length. New slots are
            /// null references because PricePoint is a class, so each must be constructed. A
            /// negative count makes Array.Resize throw. Example: going from 5 to 3 keeps entries 0
            /// to 2 and drops the rest.
            /// </summary>
            public short NoOfPricePoints
            {
                get { return mshtNoOfPricePoints; }
                set
                {
                    mshtNoOfPricePoints = value;
                    Array.Resize<PricePoint>(ref BuyPricePoints, value);
                    Array.Resize<PricePoint>(ref SellPricePoints, value);
                }
            }
            #endregion
        }
        #endregion 

        #region Pricepoints
        /// <summary>
        /// One depth level: a rate, its total quantity and the number of bids at that rate.
        /// </summary>
        public class PricePoint
        {
            public int BestBidRate;
            public int TotalBidQty;
            public int NoOfBid;
            public int Filler1;
        }
        #endregion 

        #region Utility Functions
        /// <summary>
        /// Numbers are not zero-padded, so Hour 9, Minute 5, Second 3 and Millisecond 70 give
        /// "9:5:3.70".
        /// </summary>
        protected string TimeofBroadTick
        {
            get { return Hour + ":" + Minute + ":" + Second + "." + Millisecond; }
        }
        #endregion
    }
}
