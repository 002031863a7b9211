/*
 * Abstract base for Sensex future broadcast handlers. A subclass implements MessageProcess on the
 * raw bytes and fills the header and the public objSensexFutureDetail.
 */
namespace DirectMessageController
{
    public abstract class SensexFutureBCastBase : IMessageProcessor
    {

        #region Member Variables
        protected int MessageType { get; set; }
        protected short SequenceNo { get; set; }
        protected short NoOfRecs{ get; set; }
        public SensexFutureDetail objSensexFutureDetail;
        #endregion

        #region "Abstract Member Functions"
        public abstract void MessageProcess(byte[] pobjBytes); 
        #endregion

        /// <summary>
        /// One future record: series id, last traded value, difference, product code and a flag.
        /// objSensexFutureDetail starts null until a subclass sets it.
        /// </summary>
        public class SensexFutureDetail
        {
            public int SeriesId;
            public int LastTradedValue;
            public int Difference;
            public string ProductCode;
            public char Flag;
            public string Filler;
        }
    }
}
