/*
 * Turns one index record into a pipe-separated message of the index's values. FillMessage casts
 * the incoming object to SensexBCastBase.SubStructure and copies its name, value, high, low, open,
 * close and time, and works out the change as value minus close. GetMessage formats the stored
 * fields afterwards, so it must follow FillMessage on the same instance. Exceptions are logged
 * rather than thrown.
 */
using System;
using System.Text;

namespace DirectMessageController
{
    public class IndicesMessageBean : IMessageSender
    {
        #region UDP Field Variables

        int MessageIdentifier = 72;
        string Time;
        string Name;
        Int64 Value;
        int HighValue;
        int LowValue;
        int OpenValue;
        int CloseValue;
        int ChangeInValues;
        int PercentageChange;
        int YearlyHigh;
        int YearlyLow;
        #endregion

        #region  IMessageSender Members

        /// <summary>
        /// pobjMessageType is ignored. If the cast or a copy fails, the error is logged and the
        /// fields already copied keep their new values while the rest keep their old ones. Example:
        /// value 123456 and close 123000 give ChangeInValues 456.
        /// </summary>
        public void FillMessage(object pobjMessage, Type pobjMessageType)
        {

            try
            {
                SensexBCastBase.SubStructure objMessage = (SensexBCastBase.SubStructure)pobjMessage;

                Name = objMessage.IndexId;
                Value = objMessage.IndexValue;
                HighValue = objMessage.IndexHigh;
                LowValue = objMessage.IndexLow;
                OpenValue = objMessage.IndexOpen;
                CloseValue = objMessage.IndexClose;
                ChangeInValues = objMessage.IndexValue - objMessage.IndexClose;
                Time = objMessage.Time;
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error in  FillMessage IndicesMessageBean : " + Ex.Message.ToString());
            }
        }

        /// <summary>
        /// Builds 72||||name|value|high|low|open|close|change|percent|yearHigh|yearLow| with a
        /// trailing separator, for thirteen fields in all. Each price is cast to decimal and
        /// divided by Global.PriceDivisior, so 123456 becomes 1234.56 and a change of 456 becomes
        /// 4.56. PercentageChange is cast to decimal but not divided. Decimals are written in the
        /// current culture's format. Returns null when an exception is caught.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                StringBuilder objStringBulder = new StringBuilder();

                objStringBulder.Append(MessageIdentifier);
                objStringBulder.Append(Global.gstrMessageSeprator);
                // The three appends of an empty string leave fields two to four blank, so the name
                // is the fifth field.
                objStringBulder.Append("");
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append("");
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append("");
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(Name);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)Value / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)HighValue / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)LowValue / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)OpenValue / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)CloseValue / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)ChangeInValues / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append((decimal)PercentageChange);
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)YearlyHigh / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);
                objStringBulder.Append(((decimal)YearlyLow / Global.PriceDivisior));
                objStringBulder.Append(Global.gstrMessageSeprator);

                return objStringBulder.ToString();
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error in  GetMessage IndicesMessageBean : " + Ex.Message.ToString());
            }

            return null;
        }

        #endregion 

    }
}
