/*
 * Abstract base for processors that receive a raw byte buffer through MessageProcess. It keeps
 * header values (message type, time of day, trading session, record count) as protected
 * properties, and one index record as a public SubStructure field.
 */
using System;

namespace DirectMessageController
{
    public abstract class SensexBCastBase : IMessageProcessor
    {
        public SubStructure objSubStructure;
        protected int MessageType { get; set; }
        protected int ReservedField { get; set; }
        protected int ReservedField1 { get; set; }
        protected UInt16 ReservedField2 { get; set; }
        protected Int16 Hour { get; set; }
        protected Int16 Minute { get; set; }
        protected Int16 Seconds { get; set; }
        protected Int16 MiliSeconds { get; set; }
        protected Int16 ReservedField3 { get; set; }
        protected Int16 TradingSession { get; set; }
        protected Int16 NoOfRecs { get; set; }

        /// <summary>
        /// Each concrete processor must decode the byte array itself; this base does no parsing.
        /// </summary>
        public abstract void MessageProcess(byte[] pobjByte);

        /// <summary>
        /// Plain record with public fields and no behaviour. objSubStructure stays null until some
        /// code assigns it.
        /// </summary>
        public class SubStructure
        {
            public string Time;
            public int IndexCode;
            public int IndexHigh;
            public int IndexLow;
            public int IndexOpen;
            public int IndexClose;
            public int IndexValue;
            public string IndexId;
            public char ReservedField1;
            public char ReservedField2;
            public char ReservedField3;
            public string ReservedField4;
            public short ReservedField5;
            public short ReservedField6;
        }

    }
}
