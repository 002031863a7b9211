/*
 * Keeps one process-wide table from 64-bit keys to int values. GetDataCollectionInstance or
 * AddValueInCollection creates the table, whichever runs first. Writers overwrite the value of an
 * existing key, and readers get 1 for any key that is missing.
 */
using System;

using System.Collections;
using DirectMessageController;
namespace DirectMessageController.Buffer
{
    public static class ContractCollection
    {
        private static Hashtable mobjContractCollection;
        public static Hashtable GetDataCollectionInstance()
        {
            if (mobjContractCollection == null)
            {
                mobjContractCollection = new Hashtable();
            }
            return mobjContractCollection;
        }

        /// <summary>
        /// Keys are always boxed as Int64 here. Code that reads the table returned by
        /// GetDataCollectionInstance must look up with a long: a boxed int key will not match.
        /// </summary>
        public static void AddValueInCollection(Int64 pintKey, int pobjValue)
        {
            if (mobjContractCollection != null)
            {
                if (mobjContractCollection.ContainsKey(pintKey))
                {
                    mobjContractCollection[pintKey] = pobjValue;
                }
                else
                {
                    mobjContractCollection.Add(pintKey, pobjValue);
                }
            }
            else
            {
                // The table does not exist yet, so it is created and the call repeats once. That
                // second call takes the update-or-add branch above.
                mobjContractCollection = new Hashtable();
                AddValueInCollection(pintKey,pobjValue);
            }
        }

        /// <summary>
        /// Returns 1 when the table was never created or holds no value for the key.
        /// </summary>
        public static int GetValueFromCollection(Int64 pintKey)
        {
            if (mobjContractCollection != null && mobjContractCollection.ContainsKey(pintKey))
            {
                return (int)mobjContractCollection[pintKey];
            }
            else
            {
                return 1;
            }
        }
    }
}
