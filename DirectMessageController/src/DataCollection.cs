/*
 * Tracks which connected clients follow which instrument or index codes in one segment, so
 * broadcast parsers can find the receivers of each message. Every map is guarded by one lock; the
 * public methods take it, and the private Add and Remove are only called with it held. Market
 * depth and market watch keep separate client sets per code but share one code-to-item map, while
 * indices keep their own pair of maps. Lookups hand back copies or single strings, so callers can
 * iterate without holding the lock.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace DirectMessageController
{
    /// <summary>
    /// The clients of one segment and what each follows: market depth (60) and market watch (61)
    /// by instrument code, indices by index code. An item is the client's "CommonToken^Exchange^
    /// Market^ScriptCode" text, handed back to the parsers as the instrument's common code.
    /// </summary>
    public class DataCollection
    {
        /// <summary>
        /// A single lock covers every map, since a subscription change touches a client set and an
        /// item map together.
        /// </summary>
        private readonly object mobjLock = new object();
        /// <summary>
        /// A list, not a set: AddNewLoginKey checks Contains first to keep each key once.
        /// Subscribing does not add keys here, and this list is separate from the subscription
        /// maps.
        /// </summary>
        private readonly List<string> mobjLoginKeys = new List<string>();
        /// <summary>
        /// Shared by the 60 and 61 maps, so an item outlives a close on one list while the other
        /// still has the code.
        /// </summary>
        private readonly Dictionary<long, string> mobjCommonScriptCodes = new Dictionary<long, string>();
        private readonly Dictionary<long, HashSet<string>> mobjMarketByPrice60 = new Dictionary<long, HashSet<string>>();
        private readonly Dictionary<long, HashSet<string>> mobjMarketWatch61 = new Dictionary<long, HashSet<string>>();
        private readonly Dictionary<long, string> mobjIndexIds = new Dictionary<long, string>();
        private readonly Dictionary<long, HashSet<string>> mobjIndexClients = new Dictionary<long, HashSet<string>>();

        /// <summary>
        /// A plain flag; nothing in this class reads it.
        /// </summary>
        public bool GetIndexBCast { get; set; }

        public void AddNewLoginKey(string pstrLoginKey)
        {
            lock (mobjLock)
            {
                if (!mobjLoginKeys.Contains(pstrLoginKey))
                    mobjLoginKeys.Add(pstrLoginKey);
            }
        }

        /// <summary>
        /// Drops the client and every subscription it holds.
        /// </summary>
        public void DisConnectClient(string pstrLoginKey)
        {
            lock (mobjLock)
            {
                mobjLoginKeys.Remove(pstrLoginKey);
                // Keys are copied with ToList because Remove may delete a key, and changing a
                // Dictionary while enumerating its keys throws InvalidOperationException.
                foreach (long llngCode in mobjMarketByPrice60.Keys.ToList())
                    Remove(mobjMarketByPrice60, mobjCommonScriptCodes, pstrLoginKey, llngCode);
                foreach (long llngCode in mobjMarketWatch61.Keys.ToList())
                    Remove(mobjMarketWatch61, mobjCommonScriptCodes, pstrLoginKey, llngCode);
                foreach (long llngCode in mobjIndexClients.Keys.ToList())
                    Remove(mobjIndexClients, mobjIndexIds, pstrLoginKey, llngCode);
            }
        }

        public List<string> GetAllClient()
        {
            lock (mobjLock)
                return new List<string>(mobjLoginKeys);
        }

        public void AddMarketPictureScriptCodeOpenMessage(string pstrLoginKey, long plngScriptCode, string pstrItem)
        {
            lock (mobjLock)
                Add(mobjMarketByPrice60, mobjCommonScriptCodes, pstrLoginKey, plngScriptCode, pstrItem);
        }

        /// <summary>
        /// pstrItem is not used; removal goes by login key and code only.
        /// </summary>
        public void RemoveMarketPictureScriptCodeOnCloseMessage(string pstrLoginKey, long plngScriptCode, string pstrItem)
        {
            lock (mobjLock)
                Remove(mobjMarketByPrice60, mobjCommonScriptCodes, pstrLoginKey, plngScriptCode);
        }

        public void AddMarketWatchScriptCodeOpenMessage(string pstrLoginKey, long plngScriptCode, string pstrItem)
        {
            lock (mobjLock)
                Add(mobjMarketWatch61, mobjCommonScriptCodes, pstrLoginKey, plngScriptCode, pstrItem);
        }

        public void RemoveMarketWatchScriptCodeOnCloseMessage(string pstrLoginKey, long plngScriptCode, string pstrItem)
        {
            lock (mobjLock)
                Remove(mobjMarketWatch61, mobjCommonScriptCodes, pstrLoginKey, plngScriptCode);
        }

        /// <summary>
        /// The int index code widens to long so it can share the generic Add and Remove.
        /// </summary>
        public void AddIndexOpenMessage(string pstrLoginKey, int pintIndexCode, string pstrItem)
        {
            lock (mobjLock)
                Add(mobjIndexClients, mobjIndexIds, pstrLoginKey, pintIndexCode, pstrItem);
        }

        public void RemoveIndexCloseMessage(string pstrLoginKey, int pintIndexCode, string pstrItem)
        {
            lock (mobjLock)
                Remove(mobjIndexClients, mobjIndexIds, pstrLoginKey, pintIndexCode);
        }

        public List<string> GetClientCollectionForMarketByPrice60(long plngScriptCode)
        {
            return GetClients(mobjMarketByPrice60, plngScriptCode);
        }

        public List<string> GetClientCollectionForMarketWatch61(long plngScriptCode)
        {
            return GetClients(mobjMarketWatch61, plngScriptCode);
        }

        /// <summary>
        /// The followed instrument's common code text, or null when no client follows it.
        /// </summary>
        public string GetCommonScriptCodeWithoutTask(long plngScriptCode)
        {
            return GetItem(mobjCommonScriptCodes, plngScriptCode);
        }

        public string GetIndexIDWithoutTask(long plngIndexCode)
        {
            return GetItem(mobjIndexIds, plngIndexCode);
        }

        private string GetItem(Dictionary<long, string> pobjItems, long plngCode)
        {
            string lstrItem;
            lock (mobjLock)
                pobjItems.TryGetValue(plngCode, out lstrItem);
            return lstrItem;
        }

        private List<string> GetClients(Dictionary<long, HashSet<string>> pobjClients, long plngCode)
        {
            HashSet<string> lobjClients;
            lock (mobjLock)
                return pobjClients.TryGetValue(plngCode, out lobjClients) ? new List<string>(lobjClients) : new List<string>();
        }

        private static void Add(Dictionary<long, HashSet<string>> pobjClients, Dictionary<long, string> pobjItems, string pstrLoginKey, long plngCode, string pstrItem)
        {
            HashSet<string> lobjClients;
            // A second open for the same code by the same client adds nothing to the set but
            // replaces the item with the latest pstrItem.
            if (!pobjClients.TryGetValue(plngCode, out lobjClients))
                pobjClients[plngCode] = lobjClients = new HashSet<string>();
            lobjClients.Add(pstrLoginKey);
            pobjItems[plngCode] = pstrItem;
        }

        /// <summary>
        /// The item stays while another client or list still follows the code.
        /// </summary>
        private void Remove(Dictionary<long, HashSet<string>> pobjClients, Dictionary<long, string> pobjItems, string pstrLoginKey, long plngCode)
        {
            HashSet<string> lobjClients;
            // Returns early when the code is unknown, when the client did not follow it, or when
            // other clients still do.
            if (!pobjClients.TryGetValue(plngCode, out lobjClients) || !lobjClients.Remove(pstrLoginKey) || lobjClients.Count > 0)
                return;
            pobjClients.Remove(plngCode);
            // Example: a client follows code 500 in both 60 and 61; closing 60 drops its 60 entry,
            // but 61 still holds 500, so the item stays until 61 closes too. Index items have no
            // other list and go at once.
            if (pobjItems == mobjIndexIds || (!mobjMarketByPrice60.ContainsKey(plngCode) && !mobjMarketWatch61.ContainsKey(plngCode)))
                pobjItems.Remove(plngCode);
        }
    }
}
