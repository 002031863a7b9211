/*
 * Abstract base for detailed index broadcast handlers. A subclass implements MessageProcess to
 * decode the header properties, including char hour, minute and seconds, and the public
 * objSubStructure.
 */
namespace DirectMessageController
{
    public abstract class SensexDetailBCastBase : IMessageProcessor
    {

        #region Member Variables
        protected int MessageType { get; set; }
        protected short SequenceNo { get; set; }
        protected short NoOfRecs { get; set; }
        protected short TradingSession { get; set; }
        protected char Hour { get; set; }
        protected char Minute { get; set; }
        protected char Seconds { get; set; }
        protected string Filler { get; set; }
        /// <summary>
        /// Starts null until a subclass assigns it; it is public so code outside the subclass can
        /// read the decoded index record.
        /// </summary>
        public SubStructure objSubStructure;
        #endregion

        #region "Abstract Member Functions"
        public abstract void MessageProcess(byte[] pobjByte); 
        #endregion

        /// <summary>
        /// One index record with its code, high, low, open, close and current value as integers,
        /// plus a string id.
        /// </summary>
        public class SubStructure
        {
            public int IndexCode;
            public int IndexHigh;
            public int IndexLow;
            public int IndexOpen;
            public int IndexClose;
            public int IndexValue;
            public string IndexId;
            public char Filler;
        }
    }
}
