/*
 * Keeps one process-wide Hashtable of open-interest details keyed by an Int64 instrument code. The
 * table is created lazily by GetDataCollectionInstance or by the first add. Entries are replaced,
 * not duplicated.
 */
using System;
using System.Collections;

namespace DirectMessageController
{
    public static class OIDataCollection
    {
        /// <summary>
        /// Keys are boxed Int64 values, so a lookup with a boxed int of the same number does not
        /// find the entry.
        /// </summary>
        static Hashtable mobjOICollection;
        public static Hashtable GetDataCollectionInstance()
        {
            if (mobjOICollection == null)
            {
                mobjOICollection = new Hashtable();
            }
            return mobjOICollection;
        }

        /// <summary>
        /// If the key already exists, its value is overwritten. If the table is still null, it is
        /// created and the method calls itself once to do the add.
        /// </summary>
        public static void AddValueInCollection(Int64 pintKey, OIDetail pobjValue)
        {

            if (mobjOICollection != null)
            {
                if (mobjOICollection.ContainsKey(pintKey))
                {
                    mobjOICollection[pintKey] = pobjValue;
                }
                else
                {
                    mobjOICollection.Add(pintKey, pobjValue);
                }
            }
            else
            {
                mobjOICollection = new Hashtable();
                AddValueInCollection(pintKey, pobjValue);
            }
        }
        /// <summary>
        /// Returns null both when the table was never created and when the key is absent, since the
        /// Hashtable indexer gives null for a missing key.
        /// </summary>
        public static OIDetail GetValueFromCollection(Int64 pintKey)
        {
            if (mobjOICollection != null)
            {
                return ((OIDetail)mobjOICollection[pintKey]);
            }
            return null;
            
        }
    }
    public class OIDetail
    {
        public int OpenInterestQty;
        public Int64 OpenInterestValue;
        public int OpenInterestChange;
    }
}
