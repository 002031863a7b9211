/*
 * Abstract base for IMessageProcessor implementations with a header of message type, reserved
 * fields, a time of day split into hour, minute, seconds and milliseconds, and a record count.
 * objSubStructure holds one record of instrument code, price and single-character flags. Derived
 * classes supply MessageProcess, which receives the raw byte buffer.
 */
using System;
using DirectMessageController;
namespace DirectMessageController
{
    public abstract class OpenClosePriceBCastBase : IMessageProcessor
    {
        /// <summary>
        /// Only one record is held, even though NoOfRecs may count several.
        /// </summary>
        public SubStructure objSubStructure;
        protected int MessageType
        {
            set;
            get;
        }

        protected int ReservedField
        {
            set;
            get;
        }

        protected int ReservedField1
        {
            set;
            get;
        }

        protected UInt16 ReservedField2
        {
            set;
            get;
        }

        protected Int16 Hour
        {
            set;
            get;
        }
        protected Int16 Minute
        {
            set;
            get;
        }
        protected Int16 Seconds
        {
            set;
            get;
        }
        protected Int16 MiliSeconds
        {
            set;
            get;
        }
        protected Int16 ReservedField3
        {
            set;
            get;
        }
        protected Int16 ReservedField4
        {
            set;
            get;
        }
        protected Int16 NoOfRecs
        {
            set;
            get;
        }

        /// <summary>
        /// One record: Price is an Int32 in whatever units the derived processor fills.
        /// </summary>
        public class SubStructure
        {
            public Int32 InstrumentCode;
            public Int32 Price;
            public char ReservedField5;
            public char Traded;
            public char ReservedField6;
            public char ReservedField7;
        }
        public abstract void MessageProcess(byte[] pobjByte);
    }
}
