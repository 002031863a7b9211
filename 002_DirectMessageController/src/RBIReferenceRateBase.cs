/*
 * Abstract base for IMessageProcessor implementations that share the same header layout as the
 * other broadcast bases. objSubStructure holds one record whose time and date are kept as strings.
 * RBIReferenceRateBean.FillMessage takes that SubStructure and reads its asset ID, rate and time.
 * Derived classes implement MessageProcess over the raw byte buffer.
 */
using System;
using DirectMessageController;
namespace DirectMessageController
{
    public abstract class RBIReferenceRateBase : IMessageProcessor
    {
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
        /// RBIRate is a scaled integer; RBIReferenceRateBean.GetMessage divides it by 10000 when it
        /// formats the rate.
        /// </summary>
        public class SubStructure
        {
            public string Time;
            public int UnderlyingAssetID;
            public int RBIRate;
            public Int16 ReservedField1;
            public Int16 ReservedField2;
            public string Date;
            public char ReservedField3;
        }
        public abstract void MessageProcess(byte[] pobjByte);
    }
}
