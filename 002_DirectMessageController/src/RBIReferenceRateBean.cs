/*
 * Turns one RBIReferenceRateBase.SubStructure into a pipe-delimited text message. FillMessage
 * copies the asset ID, rate and time into private fields, and GetMessage must be called after it
 * to format them.
 */
using System;
using System.Linq;
using System.Text;

namespace DirectMessageController
{
    public class RBIReferenceRateBean : IMessageSender
    {
        private string IndexId;
        private Int64 IndexValue;
        private Int64 IndexChangeValue;
        private string Time;
        private Int64 IndexCode;

        /// <summary>
        /// Always the first field of the text that GetMessage produces.
        /// </summary>
        private int MessageIdentifier = 69;

        public Int64 INDEXCODE
        {
            get
            {
                return IndexCode;
            }
            set
            {
                IndexCode = value;
            }
        }
        
        /// <summary>
        /// pobjMessageType is not read, and the cast assumes an RBIReferenceRateBase.SubStructure.
        /// Any other object throws, the exception is logged, and the fields keep the values from
        /// the previous fill.
        /// </summary>
        public void  FillMessage(object pobjMessage, System.Type pobjMessageType)
        {
            try
            {
                RBIReferenceRateBase.SubStructure lobjIndexPriceSnapshot = (RBIReferenceRateBase.SubStructure)pobjMessage;
                switch (lobjIndexPriceSnapshot.UnderlyingAssetID)
                {
                      
                    case 600: IndexId = "USD-INR";
                        break;
                    case 601: IndexId = "GBP-INR";
                        break;
                    case 602: IndexId = "JPY-INR";
                        break;
                    case 603: IndexId = "EUR-INR";
                        break;
                    // An unknown asset ID is only logged; the fields below are still filled from
                    // the record.
                    default: Global.WriteToLogFile("RBIReferenceRate - Unhandled UnderlyingAssetID :: " + lobjIndexPriceSnapshot.UnderlyingAssetID.ToString());
                        break;

                }
                IndexValue = lobjIndexPriceSnapshot.RBIRate;
                // The change is always 0 for this message.
                IndexChangeValue = 0;
                Time =lobjIndexPriceSnapshot.Time;
                INDEXCODE = lobjIndexPriceSnapshot.UnderlyingAssetID;
            }
            catch(Exception ex)
            {
                Global.WriteToLogFile("Error in  FillMessage RBIReferenceRateBean : " + ex.Message.ToString());
            }
        
        }

        /// <summary>
        /// Example: code 600, rate 832150 and time text t give "69|600|83.215|0|t|". Decimals are
        /// formatted with the current culture, so the separator follows the machine's culture, and
        /// the output ends with a trailing pipe.
        /// </summary>
        public string GetMessage()
        {
            try
            {
                StringBuilder objRet = new StringBuilder();
                objRet.Append(MessageIdentifier);
                objRet.Append("|");
                objRet.Append(INDEXCODE);
                objRet.Append("|");
                objRet.Append((Decimal)(IndexValue) / 10000);
                objRet.Append("|");
                objRet.Append((Decimal)(IndexChangeValue) / 10000);
                objRet.Append("|");
                objRet.Append(Time);
                objRet.Append("|");
                return objRet.ToString();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in  GetMessage RBIReferenceRateBean : " + ex.Message.ToString());
            }
            // Reached only after a logged exception while building the text.
            return null;
        }
    }
}
