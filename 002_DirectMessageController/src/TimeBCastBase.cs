/*
 * Abstract base for time broadcast handlers. A subclass implements MessageProcess and fills the
 * header. The time parts and the Source and Market fields are public because TimeMessageBean reads
 * them from a TimeBCastBase instance. The reserved properties stay protected.
 */
using System;

namespace DirectMessageController
{
    public abstract class TimeBCastBase : IMessageProcessor
    {

        #region Member Variables
        protected int MessageType { get; set; }

        protected int ReservedField { get; set; }
        protected int ReservedField1 { get; set; }
        protected UInt16 ReservedField2 { get; set; }
        public short Hour { get; set; }
        public short Minute { get; set; }
        public short Second { get; set; }
        public short MilliSecond { get; set; }
        protected short ReservedField3 { get; set; }
        protected short ReservedField4 { get; set; }
        protected short ReservedField5 { get; set; }
        protected char ReservedField6 { get; set; }
        protected char ReservedField7 { get; set; }
        protected string ReservedField8 { get; set; }
        public int Source;
        public int Market;
        #endregion

        #region "Abstract Member Functions"
        public abstract void MessageProcess(byte[] pobjBytes);
        #endregion
    }
}
