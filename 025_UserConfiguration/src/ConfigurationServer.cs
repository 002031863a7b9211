using System;
using System.Collections.Generic;
using RecordSplitter;

namespace UserConfiguration
{
    /// <summary>
    /// The server path of the configuration screens: requests go through the program's
    /// GetDataForStocks (which adds the login key), replies are "status|message|count" and, for
    /// lists, four header rows (the names in row 1) followed by the rows.
    /// </summary>
    public static class ConfigurationServer
    {
        /// <summary>Record of the column names in a list reply.</summary>
        public const int ROW_NAMES = 1;
        /// <summary>First data record of a list reply.</summary>
        public const int ROW_DATA = 5;

        public static string Send(string pstrServlet, IDictionary<string, string> pobjValues)
        {
            return Send(pstrServlet, pobjValues, null);
        }

        /// <summary>Through the given request object, or the program's own when it is Nothing.</summary>
        public static string Send(string pstrServlet, IDictionary<string, string> pobjValues, DataForStocks.GetDataForStocks pobjServer)
        {
            List<string> lobjNames = new List<string>(pobjValues.Keys);
            List<string> lobjValues = new List<string>(pobjValues.Values);
            return (pobjServer ?? DataForStocks.GetDataForStocks.GetInstance).GetDataFromServer(pstrServlet, lobjNames, lobjValues, false, null);
        }

        /// <summary>The name of the screen that holds the control: the heading of its messages, as the program's screens head theirs.</summary>
        public static string ScreenName(System.Windows.Forms.Control pobjControl)
        {
            System.Windows.Forms.Form lobjForm = pobjControl.FindForm();
            return lobjForm == null ? pobjControl.Text : lobjForm.Text;
        }

        public static bool IsSuccess(string pstrReply)
        {
            return new RecordHelper(pstrReply ?? "").getField(0, 0) == Constants.General.SUCCESS_FLAG;
        }

        public static string Message(string pstrReply)
        {
            return new RecordHelper(pstrReply ?? "").getField(0, 1);
        }

        /// <summary>The rows of a list reply (as many as its status record counts), by column name (case ignored); none for an error reply.</summary>
        public static List<Dictionary<string, string>> ReadRows(string pstrReply)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            RecordHelper lobjReply = new RecordHelper(pstrReply ?? "");
            if (lobjReply.getField(0, 0) != Constants.General.SUCCESS_FLAG || lobjReply.numberOfRecords() <= ROW_DATA)
                return lobjRows;
            string[] larrNames = lobjReply.getRecord(ROW_NAMES);
            // The status record's count says how many records are rows; a record after them (an empty list's totals) is none.
            int lintCount, lintEnd = lobjReply.numberOfRecords();
            if (int.TryParse(lobjReply.getField(0, 2), out lintCount)) lintEnd = Math.Min(lintEnd, ROW_DATA + lintCount);
            for (int lintRecord = ROW_DATA; lintRecord < lintEnd; lintRecord++)
            {
                string[] larrFields = lobjReply.getRecord(lintRecord);
                Dictionary<string, string> lobjRow = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                for (int lintField = 0; lintField < larrNames.Length; lintField++)
                    lobjRow[larrNames[lintField]] = lintField < larrFields.Length ? larrFields[lintField] : "";
                lobjRows.Add(lobjRow);
            }
            return lobjRows;
        }
    }
}
