/*
 * Abstract base for index broadcast handlers. A subclass implements MessageProcess on the raw
 * bytes and fills the protected header properties: type, sequence number, session, index value and
 * a char hour and minute.
 */
namespace DirectMessageController
{
    public abstract class IndexBCastBase : IMessageProcessor
    {

        #region Abstract Member Functions
        public abstract void MessageProcess(byte[] pobjBytes);
        #endregion 

        #region Common Member Variables
        protected int MessageType { get; set; }
        protected short SequenceNo { get; set; }
        protected short TradingSession { get; set; }
        protected int IndexValue { get; set; }
        protected char Hour { get; set; }
        protected char Minute { get; set; }
        protected string Filler { get; set; }
        #endregion
    }
}
