/*
 * Turns a decoded time broadcast into a pipe-separated time message. FillMessage casts the
 * incoming object to TimeBCastBase and stores its time string, source and market. GetMessage
 * formats them, so the two must be called in that order on the same instance.
 */
using System;
using System.Text;

namespace DirectMessageController
{
    public class TimeMessageBean :IMessageSender 
    {
        #region "Member Variables"
        string Time;
        int Source;
        int Market;
        int MessageIdentifier = 74;
        #endregion

        #region IMessageSender Members

        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            try
            {
                TimeBCastBase objMessage = (TimeBCastBase)pobjMessage;
                // Parts are not zero-padded: Hour 9, Minute 15, Second 0 and MilliSecond 250 give
                // "9:15:0.250". A failed cast is logged and the previous values stay in place.
                Time = objMessage.Hour + ":" + objMessage.Minute + ":" + objMessage.Second + "." + objMessage.MilliSecond;
                Source = objMessage.Source;
                Market = objMessage.Market;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while FillTimeMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// Example: with the time above, Source 1 and Market 2 this gives "74|9:15:0.250|1|2|",
        /// ending with a separator. Returns null when an exception is caught.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                StringBuilder objStringBulder = new StringBuilder();

                objStringBulder.Append(MessageIdentifier);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Time);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Source);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Market);
                objStringBulder.Append(Global.gstrMessageSeprator);

                return objStringBulder.ToString();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetTimeBCastMessage : " + ex.Message);
            }
            return null;
        }

        #endregion
    }
}
