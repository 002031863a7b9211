/*
 * Records, for each client login key, which codes that client has opened and the common script
 * code stored with each. It also answers the reverse question of which clients hold a given code.
 * Each key maps to three slots, and each slot is an ObservableCollection holding one
 * ConcurrentDictionary from code to common script code. The MarketWatch methods use slot 0, the
 * MarketPicture methods slot 1 and the Index methods slot 2. AddNewLoginKey must run for a key
 * before its open messages are recorded, since the add methods skip unknown keys; DisConnectClient
 * drops the key with all its slots. The add, remove and lookup methods catch exceptions, log them
 * through Global.WriteToLogFile, and then do nothing or return null.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using DirectMessageController;
using System.Collections.ObjectModel;
using System.Threading;
namespace DirectMessageController
{
    public class DataCollection 
    {
        bool IsIndexBCast = false;
        /// <summary>
        /// Login key to its three slots; AddNewLoginKey builds the shape every other method indexes
        /// as [slot][0].
        /// </summary>
        private ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> mobjDataCollection;
        /// <summary>
        /// Static, so every DataCollection instance shares it. GetCommonScriptCode replaces it
        /// under mobjCtsLock on each call, and GetValueFromObservableCollection cancels it on a
        /// match.
        /// </summary>
        private static CancellationTokenSource cts;
        /// <summary>
        /// Static lock that makes GetCommonScriptCode calls from any instance run one at a time, so
        /// one call cannot swap cts while another is searching.
        /// </summary>
        private static readonly object mobjCtsLock = new object();

        public bool GetIndexBCast
        {
            get { return IsIndexBCast; }
            set { IsIndexBCast = value; }
        }

        /// <summary>
        /// The field is always null in a new instance, so this always creates an empty map.
        /// </summary>
        public DataCollection()
        {
            if (mobjDataCollection == null)
            {
                mobjDataCollection = new ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>>();
            }
        }

        /// <summary>
        /// To Get Collection
        /// </summary>
        /// <returns></returns>
        public ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>>
           GetDataCollectionInstance()
        {
            if (mobjDataCollection == null)
            {
                mobjDataCollection = new ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>>();
            }
            // Returns the live dictionary, so whatever a caller adds or removes changes this
            // object's state directly.
            return mobjDataCollection;
        }

        /// <summary>
        /// To Set LoginKey to collection
        /// </summary>
        /// <param name="pstrLoginKey"></param>
        public void AddNewLoginKey(string pstrLoginKey)
        {
            try
            {
                // An existing key is left as it is, so a second call for the same client keeps its
                // recorded codes.
                if (!mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    // Builds slots 0, 1 and 2, each holding exactly one dictionary at index 0;
                    // every lookup below reads [slot][0] and depends on this shape.
                    List<ObservableCollection<ConcurrentDictionary<long, string>>> lobjMarketWatchPicIndexCollection = new List<ObservableCollection<ConcurrentDictionary<long, string>>>();
                    lobjMarketWatchPicIndexCollection.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());
                    lobjMarketWatchPicIndexCollection.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());
                    lobjMarketWatchPicIndexCollection.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());
                    // The list is published before its inner dictionaries are added below. If
                    // TryAdd returns false because the key appeared meanwhile, the new list is
                    // simply not stored.
                    mobjDataCollection.TryAdd(pstrLoginKey, lobjMarketWatchPicIndexCollection);
                    // Always true here, since three collections were added just above.
                    if (lobjMarketWatchPicIndexCollection.Count == 3)
                    {
                        lobjMarketWatchPicIndexCollection[0].Add(new ConcurrentDictionary<long, string>());
                        lobjMarketWatchPicIndexCollection[1].Add(new ConcurrentDictionary<long, string>());
                        lobjMarketWatchPicIndexCollection[2].Add(new ConcurrentDictionary<long, string>());
                    }
                }
                else
                {
                   int lintCnt = mobjDataCollection[pstrLoginKey].Count;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While set loginKey : " + ex.Message);


            }
            
        }

        /// <summary>
        /// To Remove LoginKey to collection
        /// </summary>
        /// <param name="pstrLoginKey"></param>
        public void DisConnectClient(string pstrLoginKey)
        {
            try
            {
                 // An unknown key or a null map makes this a no-op; removing a key discards all
                 // three slots at once.
                 if(mobjDataCollection!=null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                   
                        List<ObservableCollection<ConcurrentDictionary<long,string>>> lobjRemovedColl;
                        // TryRemove does not throw if another thread removed the key after the
                        // ContainsKey check.
                        mobjDataCollection.TryRemove(pstrLoginKey,out lobjRemovedColl);
                    }
                
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While DisConnect loginKey : " + ex.Message);
            }
        }

        public void AddMarketWatchScriptCodeOpenMessage(string pstrLoginKey,long pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                // Records the code only for a key already registered by AddNewLoginKey. A code
                // that is already present keeps its first common script code, so a second open
                // with another value does not replace it.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey)
                    && mobjDataCollection[pstrLoginKey][0]!=null && !mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode))
                {
                    mobjDataCollection[pstrLoginKey][0][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddMarketWatchScriptCodeOpenMessage(LoginKey = " + pstrLoginKey +",ScriptCode = " + pintScriptCode 
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    +" : "
                    );
                Global.WriteToLogFile("Error in AddMarketWatchScriptCodeOpenMessage : " + ex.Message);
            }
        }

        public void RemoveMarketWatchScriptCodeOnCloseMessage(string pstrLoginKey,long pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                
                 // Removes the code whatever pstrCommonScriptCode holds; that parameter only
                 // appears in the log text.
                 if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey )
                    && mobjDataCollection[pstrLoginKey][0] != null && mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode))
                 {
                     string lstrTemp;
                     mobjDataCollection[pstrLoginKey][0][0].TryRemove(pintScriptCode, out lstrTemp);
                 }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveMarketWatchScriptCodeOnCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode 
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    + " : "
                    );
                Global.WriteToLogFile("Error in RemoveMarketWatchScriptCodeOnCloseMessage : " + ex.Message);
            }
        }

        public void AddMarketPictureScriptCodeOpenMessage(string pstrLoginKey, long pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                // Same rule as the MarketWatch add, applied to slot 1.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey)
                    && mobjDataCollection[pstrLoginKey][1] != null && !mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode))
                {
                    mobjDataCollection[pstrLoginKey][1][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddMarketPictureScriptCodeOpenMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    + " : "
                    );
                Global.WriteToLogFile("Error in AddMarketPictureScriptCodeOpenMessage : " + ex.Message);
            }
        }

        public void RemoveMarketPictureScriptCodeOnCloseMessage(string pstrLoginKey, long pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                // Same as the MarketWatch remove, on slot 1; the common script code argument is
                // used only for logging.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey)
                   && mobjDataCollection[pstrLoginKey][1] != null && mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode))
                {
                    string lstrTemp;
                    mobjDataCollection[pstrLoginKey][1][0].TryRemove(pintScriptCode, out lstrTemp);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveMarketPictureScriptCodeOnCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    + " : ");
                Global.WriteToLogFile("Error in RemoveMarketPictureScriptCodeOnCloseMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// The int code widens to a long key, so a later GetIndexIDWithoutTask(5) finds a code
        /// added here as 5.
        /// </summary>
        public void AddIndexOpenMessage(string pstrLoginKey, int pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey)
                    && mobjDataCollection[pstrLoginKey][2] != null && !mobjDataCollection[pstrLoginKey][2][0].ContainsKey(pintScriptCode))
                {
                    mobjDataCollection[pstrLoginKey][2][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddIndexOpenMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    + " : "
                    );
                Global.WriteToLogFile("Error in AddIndexOpenMessage : " + ex.Message);
            }
        }

        public void RemoveIndexCloseMessage(string pstrLoginKey, int pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {
                // Removes from slot 2 without comparing the stored common script code.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey)
                   && mobjDataCollection[pstrLoginKey][2] != null && mobjDataCollection[pstrLoginKey][2][0].ContainsKey(pintScriptCode))
                {
                    string lstrTemp;
                    mobjDataCollection[pstrLoginKey][2][0].TryRemove(pintScriptCode, out lstrTemp);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveIndexCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode
                    + ",CommonScriptCode = " + pstrCommonScriptCode
                    + " : ");
                Global.WriteToLogFile("Error in RemoveIndexCloseMessage : " + ex.Message);
            }
        }

        public string GetMarketWatchCommonScriptCode(string pstrLoginKey, long pintScriptCode)
        {
            try
            {
                // Returns null for a null map, an unknown login key or a code not opened in slot
                // 0, and also after a logged exception.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey) && mobjDataCollection[pstrLoginKey][0] != null)
                {
                    if (mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode))
                    {
                        return mobjDataCollection[pstrLoginKey][0][0][pintScriptCode];
                    }
                    else
                    {
                        return null;
                    }
                }
                else
                {
                    return null;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode(LoginKey = " + pstrLoginKey + " ,ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " +ex.Message);
                return null;
            }
           
        }

        /// <summary>
        /// Searches every client for the code and returns the first non-empty common script code
        /// found, or null. Each client is searched on a task that is waited on at once, so clients
        /// are searched one after another in the dictionary's enumeration order.
        /// </summary>
        public string GetCommonScriptCode(int pintScriptCode)
        {
            try
            {
                lock (mobjCtsLock)
                {
                // A fresh source for each call; the lock keeps another call from replacing it
                // during this search.
                cts = new CancellationTokenSource();
                    if (mobjDataCollection != null)
                    {
                        string lstrCommonToken = null;
                        foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                        {
                            // The lambda captures lstrCommonToken and passes it by ref, so the
                            // task writes straight into this local.
                            Task t = Task.Factory.StartNew(() =>
                            {
                                GetValueFromList(lobjListColl.Value, pintScriptCode, ref lstrCommonToken, (cts).Token);
                            });
                            // Waiting before the check below makes the task's write visible;
                            // without it lstrCommonToken could still be null when tested.
                            t.Wait();
                            // An empty-string value counts as not found. Because
                            // GetValueFromObservableCollection has already cancelled cts on that
                            // match, every later client's GetValueFromList returns at once, and
                            // the method ends with null.
                            if (!String.IsNullOrEmpty(lstrCommonToken))
                            {
                                return lstrCommonToken;// If the output will be there then it is clear that it is present in any of the collection
                            }
                        }
                    }
                    return null;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " + ex.Message);
                return null;
            }

        }

        /// <summary>
        /// Scans the slots of one client and stops after the slot in which
        /// GetValueFromObservableCollection found the code and cancelled cts.
        /// </summary>
        private void GetValueFromList(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl
            , long pintScriptCode, ref string pstrResult,CancellationToken ct)
        {
            // The token is fresh for each GetCommonScriptCode call, so this returns early only
            // after an earlier match in the same call.
            if (ct.IsCancellationRequested)
            {
                return;
            }
            // foreach over a ParallelQuery takes results on this thread, so the slots are checked
            // one after another. Without AsOrdered their order is not fixed, so a code held in two
            // slots may yield either value.
            foreach (ObservableCollection<ConcurrentDictionary<long, string>> lobjStrCommonToken in pobjListColl.AsParallel())
            {
                GetValueFromObservableCollection(lobjStrCommonToken, pintScriptCode, ref pstrResult);
                if (ct.IsCancellationRequested)
                {
                    break;
                }
            }
        }

        private void GetValueFromObservableCollection(ObservableCollection<ConcurrentDictionary<long, string>> pobjDataColl, long pintScriptCode
            , ref string pstrResult)
        {
            // Only the dictionary at index 0 of the collection is consulted, matching the layout
            // built by AddNewLoginKey.
            if (pobjDataColl[0].ContainsKey(pintScriptCode))
            {
                pstrResult = pobjDataColl[0][pintScriptCode];
                // Cancels the shared static source. Calls that use it hold the lock, so it belongs
                // to the current call.
                cts.Cancel();
            }


        }

        /// <summary>
        /// The same first-match search as GetCommonScriptCode, but it runs on the calling thread
        /// with no lock, tasks or cts, and it takes a long code.
        /// </summary>
        public string GetCommonScriptCodeWithoutTask(long pintScriptCode)
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    string lstrCommonToken = null;
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                       GetValueFromList(lobjListColl.Value, pintScriptCode, ref  lstrCommonToken);
                       // An empty-string value is treated as not found, and the scan moves on to
                       // the next client.
                       if (!String.IsNullOrEmpty(lstrCommonToken))
                       {
                           return lstrCommonToken;// If the output will be there then it is clear that it is present in any of the collection
                       }
                       
                    }
                }
                return null;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " + ex.Message);
                return null;
            }

        }

        /// <summary>
        /// Fills pstrResult from the first slot holding the code and leaves it unchanged when no
        /// slot does.
        /// </summary>
        private void GetValueFromList(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl
            , long pintScriptCode,ref string pstrResult)
        {
            // The bound Count - 1 covers slots 0 and 1 of a three-slot entry. A code opened only
            // through AddIndexOpenMessage is in slot 2 and is not found here;
            // GetValueFromListForIndex reads that slot.
            for (int lintCnt = 0; lintCnt < pobjListColl.Count - 1;lintCnt ++ )
            {

                if ((pobjListColl[lintCnt])[0].ContainsKey(pintScriptCode))
                {
                    // Slot 0 is checked first, so a code present in both slot 0 and slot 1 returns
                    // the slot 0 value.
                    pstrResult = (pobjListColl[lintCnt])[0][pintScriptCode];
                    return;
                }
            }
        }

        public string GetMarketPictureCommonScriptCode(string pstrLoginKey, long pintScriptCode)
        {
            try
            {
                // Same lookup as GetMarketWatchCommonScriptCode, against slot 1.
                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey) && mobjDataCollection[pstrLoginKey][1] != null)
                {
                    if (mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode))
                    {
                        return mobjDataCollection[pstrLoginKey][1][0][pintScriptCode];
                    }
                    else
                    {
                        return null;
                    }
                }
                else
                {
                    return null;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketPictureCommonScriptCode(LoginKey = " + pstrLoginKey + " ,ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketPictureCommonScriptCode : " + ex.Message);
                return null;
            }

        }

        /// <summary>
        /// Returns the slot-2 value from the first client, in enumeration order, that holds the
        /// index ID, or null when none does.
        /// </summary>
        public string GetIndexIDWithoutTask(long plngIndexID)
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    string lstrCommonToken = null;
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        GetValueFromListForIndex(lobjListColl.Value, plngIndexID, ref  lstrCommonToken);
                        if (!String.IsNullOrEmpty(lstrCommonToken))
                        {
                            return lstrCommonToken;// If the output will be there then it is clear that it is present in any of the collection
                        }
                        
                    }
                }
                return null;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetIndexIDWithoutTask INdexID = " + plngIndexID);
                Global.WriteToLogFile("Error while GetIndexIDWithoutTask : " + ex.Message);
                return null;
            }

        }

        private void GetValueFromListForIndex(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl
            , long plngIndexID, ref string pstrResult)
        {
            // Entries built by AddNewLoginKey always have three slots, so this skips only entries
            // of some other shape. On no match pstrResult keeps the caller's null.
            if (pobjListColl.Count == 3 && pobjListColl[2] != null && pobjListColl[2][0].ContainsKey(plngIndexID))
            {
                pstrResult = pobjListColl[2][0][plngIndexID]; // For all now one common Coolection is saved
            }
        }

        /// <summary>
        /// Returns the login keys whose slots hold the code in any of the three slots, each key
        /// once. The list is empty when no client holds the code, and the result is null on a
        /// logged exception.
        /// </summary>
        public List<string> GetClientCollection(long pintScriptCode)
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        // Each task is waited on before the next client starts, so clients are
                        // processed one after another while the slots inside one client go through
                        // AsParallel.
                        Task t = Task.Factory.StartNew(() =>
                        {
                            foreach (var item in lobjListColl.Value.AsParallel())
                            {
                                // The query walks every entry of the dictionary comparing keys
                                // instead of doing a hash lookup; the outcome is the same as
                                // ContainsKey.
                                var lProducts = from kv in item[0] where kv.Key == pintScriptCode select kv;
                                if (lProducts.Count() > 0)
                                {
                                    // Keeps a key listed once when the client holds the code in
                                    // more than one slot.
                                    if (!llstResult.Contains(lobjListColl.Key))
                                    {
                                        llstResult.Add(lobjListColl.Key);
                                    }
                                }
                            }
                        });
                        t.Wait();
                    }

                    return llstResult;
                }

            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }
            // Reached only when mobjDataCollection is null.
            return null;
        }
        /// <summary>
        /// Looks in slot 0 only, with a direct key lookup per client. If client A holds 500 in slot
        /// 0 and client B holds it in slot 1, this returns [A], while GetClientCollection(500)
        /// returns both.
        /// </summary>
        public List<string> GetClientCollectionForMarketWatch61(long pintScriptCode)
        {// This is added to use client collection for Mw61 because in this collection we are adding LoginKey when we get Open Mg otherwise we are doing assync
            try
            {
                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        // An entry lacking slot 0 or its dictionary throws here; the catch then
                        // returns null for the whole call rather than a partial list.
                        ObservableCollection<ConcurrentDictionary<long, string>> lClients = lobjListColl.Value[0];
                        if (lClients[0].ContainsKey(pintScriptCode))
                        {
                            if (!llstResult.Contains(lobjListColl.Key))
                            {
                                llstResult.Add(lobjListColl.Key);
                            }
                        }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }
            return null;
        }

        /// <summary>
        /// Slot 1 counterpart of GetClientCollectionForMarketWatch61: it returns the login keys
        /// whose slot 1 holds the code.
        /// </summary>
        public List<string> GetClientCollectionForMarketByPrice60(long pintScriptCode)
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        ObservableCollection<ConcurrentDictionary<long, string>> lClients = lobjListColl.Value[1];
                        if (lClients[0].ContainsKey(pintScriptCode))
                        {
                            if (!llstResult.Contains(lobjListColl.Key))
                            {
                                llstResult.Add(lobjListColl.Key);
                            }
                        }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }
            return null;
        }

        /// <summary>
        /// Slot 2 counterpart: it returns the login keys whose slot 2 holds the index code.
        /// </summary>
        public List<string> GetClientCollectionForIndex(long plngIndexCode)
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    // Enumerating a ConcurrentDictionary does not throw when clients connect or
                    // disconnect meanwhile; such clients may or may not appear in the result.
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        ObservableCollection<ConcurrentDictionary<long, string>> lClients = lobjListColl.Value[2];
                        if (lClients[0].ContainsKey(plngIndexCode))
                        {
                            if (!llstResult.Contains(lobjListColl.Key))
                            {
                                llstResult.Add(lobjListColl.Key);
                            }
                        }


                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollectionForIndex ScriptCode = " + plngIndexCode);
                Global.WriteToLogFile("Error while GetClientCollectionForIndex ScriptCode : " + ex.Message);
                return null;
            }
            return null;
        }

        /// <summary>
        /// Returns every registered login key in enumeration order, or an empty list when no client
        /// is registered.
        /// </summary>
        public List<string> GetAllClient()
        {
            try
            {
                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (KeyValuePair<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> lobjListColl in mobjDataCollection)
                    {
                        if (!llstResult.Contains(lobjListColl.Key))
                        {
                            llstResult.Add(lobjListColl.Key);
                        }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetAllClient : " + ex.Message);
                return null;
            }
            return null;
        }
    }
}
