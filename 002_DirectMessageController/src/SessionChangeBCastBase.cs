/*
 * Defines the shape shared by session-change broadcast processors: a message type, a time of day
 * split into hour, minute, second and millisecond, a current session number, and a run of reserved
 * fields. All of these are protected properties that derived classes fill.
 */
using System;
namespace DirectMessageController
{
    /// <summary>
    /// Implements IMessageProcessor. Subclasses decode a byte array in MessageProcess and store the
    /// results in these properties; the base class itself assigns none of them.
    /// </summary>
    public abstract class SessionChangeBCastBase : IMessageProcessor
    {
        protected int MessageType { get; set; }
        protected int ReservedField { get; set; }
        protected int ReservedField1 { get; set; }
        protected UInt16 ReservedField2 { get; set; }
        protected Int16 Hour { get; set; }
        protected Int16 Minute { get; set; }
        protected Int16 Second { get; set; }
        protected Int16 MilliSecond { get; set; }
        protected Int16 ReservedField3 { get; set; }
        protected Int16 ReservedField4 { get; set; }
        protected Int16 ReservedField5 { get; set; }
        protected Int16 ReservedField6 { get; set; }
        protected Int16  CurrentSession { get; set; }
        protected int ReservedField7 { get; set; }
        protected Char ReservedField8 { get; set; }
        protected Char ReservedField9 { get; set; }
        protected string ReservedField10 { get; set; }
        // The abstract message parsing method
        public abstract void MessageProcess(byte[] pobjBytes);
    }
 }
