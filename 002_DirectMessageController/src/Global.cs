/*
 * Shared constants for turning scaled integer prices into decimals and for the pipe separator
 * between message fields, plus a static logging hook used by the message beans.
 */
namespace DirectMessageController
{
    public static class Global
    {
        /// <summary>
        /// Prices arrive as integers times 100, so 123456 divided by this is 1234.56; currency
        /// values use the 10000 divisor with four decimals.
        /// </summary>
        public const int PriceDivisior = 100 ;
        public const int CurrencyPriceDivisior = 10000 ;
        public const string CurrencyFormettor = "0.0000";
        public const string PriceFormettor = "0.00";

        public const string gstrMessageSeprator = "|";
        
        public delegate void LogWriting(string pstrMessage);
        public static event LogWriting LogWriter;
        /// <summary>
        /// Calls every subscriber of LogWriter; with none attached, the message is dropped.
        /// </summary>
        public static void WriteToLogFile( string pstrMessage)
        {
            if (LogWriter != null)
            {
                LogWriter(pstrMessage);
            }
        }
    }
}
