/*
 * Turns one index record into a pipe-separated text message. FillMessage casts the incoming object
 * to SensexBCastBase.SubStructure and copies its index id, value, time and code, working out the
 * change as value minus close. GetMessage then formats the stored fields, so the two must be
 * called in that order on the same instance. Both methods log exceptions through
 * Global.WriteToLogFile instead of throwing them.
 */
using System;
using System.Text;

namespace DirectMessageController
{
    public class ConciseIndicesMessageBean : IMessageSender
    {
        #region UDP Message Object H 
        int MessageIdentifier = 69;
        string IndexId;
        Int64 IndexValue;
        Int64 IndexChangeValue;
        string Time;
        #endregion

        Int64 IndexCode;
        public Int64 INDEXCODE
        {
            get { return IndexCode; }
            set { IndexCode = value; }
        }

        #region IMessageSender Members

        /// <summary>
        /// The pobjMessageType argument is not read. If the cast fails, the error is logged and the
        /// fields keep whatever they held before, so a later GetMessage formats the earlier values
        /// again. Example: value 123456 and close 123000 give a change of 456.
        /// </summary>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {
            try
            {
                SensexBCastBase.SubStructure objMessage = (SensexBCastBase.SubStructure)pobjMessage;

                IndexId = objMessage.IndexId;
                IndexValue = objMessage.IndexValue;
                IndexChangeValue = objMessage.IndexValue - objMessage.IndexClose;
                Time = objMessage.Time;
                INDEXCODE = objMessage.IndexCode;
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error in  FillMessage ConciseIndicesMessageBean : " + Ex.Message.ToString());
            }
        }

        /// <summary>
        /// Output is 69|code|value|change|time| with a trailing separator. Value and change are
        /// divided by Global.PriceDivisior as decimals, so 123456 and 456 become 1234.56 and 4.56,
        /// written in the current culture's number format. Returns null only when an exception is
        /// caught.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                StringBuilder objStringBulder = new StringBuilder();

                objStringBulder.Append(MessageIdentifier);
                objStringBulder.Append(Global.gstrMessageSeprator);

                objStringBulder.Append(INDEXCODE);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append((((decimal)IndexValue/Global.PriceDivisior)));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)IndexChangeValue / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Time);
                objStringBulder.Append(Global.gstrMessageSeprator);
                return objStringBulder.ToString();
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error in  GetMessage ConciseIndicesMessageBean : " + Ex.Message.ToString());
            }
            return null;
        }

        #endregion
    }
}
