/*
 * Abstract base for post-closing index handlers. A subclass implements MessageProcess on the raw
 * bytes and fills the type, sequence number and index value.
 */
namespace DirectMessageController
{
    public abstract class PostClosingIndexBCastBase : IMessageProcessor
    {
        #region Abstract Member Functions
        public abstract void MessageProcess(byte[] pobjBytes);
        #endregion 

        #region Common Member Variables
        protected int MessageType { get; set; }
        protected short SequenceNo { get; set; }
        protected short Filler { get; set; }
        protected int IndexValue { get; set; } 
        #endregion

    }
}
