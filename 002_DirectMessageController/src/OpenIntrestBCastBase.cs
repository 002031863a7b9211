/*
 * Abstract base for open-interest broadcast handlers. A subclass implements MessageProcess to
 * decode the raw bytes into the protected header properties and the public stOpenInterestDetail.
 */
using System;

namespace DirectMessageController
{
    public abstract class OpenIntrestBCastBase : IMessageProcessor
    {
        #region Abstract Member Functions
        public abstract void MessageProcess(byte[] pobjBytes);
        #endregion 

        #region Common Member Variables

        protected int MessageType { get; set; }
        protected int ReserveField { get; set; }
        protected int ReserveField1 { get; set; }
        protected UInt16 ReserveField2 { get; set; }
        protected short Hours { get; set; }
        protected short Minute { get; set; }
        protected short Second { get; set; }
        protected short MiliSecond { get; set; }
        protected short ReserveField3 { get; set; }
        protected short ReserveField4 { get; set; }
        protected short NoOfRecords { get; set; }
        
        /// <summary>
        /// Starts null until a subclass assigns it.
        /// </summary>
        public OpenInterestDetail stOpenInterestDetail;
        
        /// <summary>
        /// Per-instrument open-interest record. OpenIntrestMessageBean.FillMessage reads its
        /// Source, Market, CommonCode, InstrumentId and OpenInterestQty, so those fields must be
        /// filled before the record is passed on. The quantity is an int while the value is an
        /// Int64, and the change is kept as a separate int.
        /// </summary>
        public class OpenInterestDetail
        {
            public int CommonCode;
            public int Source;
            public int Market;
            public int InstrumentId ;
            public int OpenInterestQty;
            public Int64 OpenInterestValue;
            public int OpenInterestChange;
            public string ReservedField;
            public int ReservedField1;
            public short ReservedField2;
            public short ReservedField3;
            public char ReservedField4;
            public char ReservedField5;
            public string ReservedField6;
        }
        #endregion
    }

}
