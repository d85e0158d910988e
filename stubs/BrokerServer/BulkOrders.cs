// Stand-in for the broker's server (not part of the product): the bulk order upload. Each line of
// the posted file data (comma separated, in the upload screen's columns: exchange, market, B/S,
// symbol, series, instrument, expiry, strike, option type, volume, price, trigger price, DQ, IOC,
// validity, pro/client, client, ...) is placed as a single order through AddOrder. The answer's
// message counts the placed and refused lines; after "~" each line follows with its result.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        string UploadBulkOrders(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            if (!string.Equals(pobjParameters["mode"], "upload", StringComparison.OrdinalIgnoreCase)) return BrokerServer.Answer.Failure("Bulk order mode " + pobjParameters["mode"] + " is not served");
            List<string> lobjResults = new List<string>();
            int lintPlaced = 0;
            foreach (string lstrLine in (pobjParameters["filedata"] ?? "").Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).Select(l => l.Trim()).Where(l => l.Length > 0))
            {
                string[] larrFields = lstrLine.Split(',').Select(f => f.Trim()).ToArray();
                string lstrAnswer;
                Dictionary<string, string> lobjContract = larrFields.Length < 11 ? null : BulkContract(larrFields);
                if (lobjContract == null) lstrAnswer = "1|Contract " + (larrFields.Length > 3 ? larrFields[3] : lstrLine) + " not found";
                else
                {
                    NameValueCollection lobjOrder = new NameValueCollection { { "OEToken", lobjContract["Token"] }, { "OEDestination", lobjContract["Exchange"] }, { "OEBuySellIndicator", larrFields[2] }, { "OEVolume", larrFields[9] }, { "OEPrice", larrFields[10] } };
                    if (larrFields.Length > 16 && larrFields[16].Length > 0) lobjOrder["USBackOfficeId"] = larrFields[16];
                    lstrAnswer = AddOrder(pobjUser, lobjOrder);
                }
                if (lstrAnswer.StartsWith("0|", StringComparison.Ordinal)) lintPlaced++;
                lobjResults.Add(lstrLine + "," + lstrAnswer.Split('|')[1]);
            }
            string lstrMessage = lintPlaced + " placed, " + (lobjResults.Count - lintPlaced) + " refused";
            return (lintPlaced > 0 ? "0|" : "1|") + lstrMessage + "~" + string.Join("\r\n", lobjResults);
        }

        /// <summary>The contract of a line: exchange and market by name or id, then symbol and series (equity) or instrument and expiry.</summary>
        Dictionary<string, string> BulkContract(string[] parrFields)
        {
            string lstrExchange = Id(EXCHANGE_NAMES, parrFields[0]), lstrMarket = Id(MARKET_NAMES, parrFields[1]);
            DateTime ldtExpiry;
            bool lblnExpiry = DateTime.TryParse(parrFields[6], INVARIANT, System.Globalization.DateTimeStyles.None, out ldtExpiry);
            return mobjStore.Table("Contract").FirstOrDefault(c => Field(c, "Exchange") == lstrExchange && Field(c, "Market") == lstrMarket && string.Equals(Field(c, "Symbol"), parrFields[3], StringComparison.OrdinalIgnoreCase)
                && (lstrMarket == "1" ? parrFields[4].Length == 0 || string.Equals(Field(c, "Series"), parrFields[4], StringComparison.OrdinalIgnoreCase)
                    : (parrFields[5].Length == 0 || string.Equals(Field(c, "InstrumentName"), parrFields[5], StringComparison.OrdinalIgnoreCase))
                      && (!lblnExpiry || DateTime.Parse(Field(c, "ExpiryDate"), INVARIANT).Date == ldtExpiry.Date)));
        }

        static string Id(string[] parrNames, string pstrValue)
        {
            int lintIndex = Array.FindIndex(parrNames, n => n.Length > 0 && string.Equals(n, pstrValue, StringComparison.OrdinalIgnoreCase));
            return lintIndex > 0 ? lintIndex.ToString() : pstrValue;
        }
    }
}
