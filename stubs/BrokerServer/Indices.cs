// Stand-in for the broker's server (not part of the product): the index list (ListIndices) of the
// Index table, all indices for source and segment 0, else those of the exchange (indexsource) and
// segment (indexsegment) asked for. The answer as the terminal's index window reads it: record 0
// the status and the number of rows, then the column names, types and widths, and one index a
// record. The columns from Name to 52W Low stand where the index broadcast (72) carries them from
// its field 4; Id, Source, Segment and Label follow as hidden text, which the broadcast leaves.
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] INDEX_COLUMNS = { "Name", "Value", "High", "Low", "Open", "Close", "Change", "% Change", "52W High", "52W Low", "Id", "Source", "Segment", "Label" };

        string ListIndices(NameValueCollection pobjParameters)
        {
            string lstrSource = pobjParameters["indexsource"] ?? "0", lstrSegment = pobjParameters["indexsegment"] ?? "0";
            List<string> lobjRecords = new List<string>();
            foreach (Dictionary<string, string> lobjIndex in mobjStore.Table("Index"))
            {
                if (lstrSource != "0" && lobjIndex["Source"] != lstrSource || lstrSegment != "0" && lobjIndex["Segment"] != lstrSegment) continue;
                decimal ldecValue = Number(lobjIndex["Value"]), ldecClose = Number(lobjIndex["Close"]);
                lobjRecords.Add(Join(lobjIndex["Name"], lobjIndex["Value"], lobjIndex["High"], lobjIndex["Low"], lobjIndex["Open"], lobjIndex["Close"], Text(ldecValue - ldecClose),
                    ldecClose == 0 ? "0.00" : ((ldecValue - ldecClose) * 100 / ldecClose).ToString("0.00", INVARIANT), lobjIndex["High"], lobjIndex["Low"],
                    lobjIndex["Id"], lobjIndex["Source"], lobjIndex["Segment"], lobjIndex["Label"]));
            }
            return Records(new[] { "0|" + lobjRecords.Count, Join(INDEX_COLUMNS), "String|" + string.Join("|", Enumerable.Repeat("Decimal", 9)) + "|String|String|String|String",
                "160|" + string.Join("|", Enumerable.Repeat("70", 9)) + "|0|0|0|0" }.Concat(lobjRecords));
        }

        /// <summary>
        /// The value of the index of that name, or null.
        /// </summary>
        string IndexValue(string pstrName)
        {
            Dictionary<string, string> lobjIndex = mobjStore.Table("Index").FirstOrDefault(i => i["Name"] == pstrName);
            return lobjIndex == null ? null : lobjIndex["Value"];
        }
    }
}
