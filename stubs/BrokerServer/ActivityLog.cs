// Stand-in for the broker's server (not part of the product): the activity log (ListActivityLog),
// made from the orders and trades it keeps. Each order was confirmed at its entry, then modified or
// cancelled at its last change; each trade was confirmed at its time. The rows are the user's (an
// administrator's all), oldest first, filtered as the books are by exchange, market, side and account,
// and by the posted symbol (a part of it), order number and the times of day from and to. It
// keeps no rejected orders: the orders that it refuses are answered at once and never stored.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] ACTIVITY_LOG_FIELDS = { "Time", "Activity", "Exchange", "Market", "Segment", "Symbol", "Series", "Order No", "B/S", "Volume", "Price", "User", "Account" };

        string ListActivityLog(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjOrder in BookRows(Own(mobjStore.Table("Order"), "OEUSID", pobjUser, pblnAdmin), "OE", pobjParameters))
            {
                lobjRows.Add(ActivityRow(lobjOrder, "OE", "Ord.Conf.", lobjOrder["OEEntryDateTime"], lobjOrder["OEOrderNumber"], lobjOrder["OEPrice"]));
                if (lobjOrder["OEStatus"] == CANCELLED)
                    lobjRows.Add(ActivityRow(lobjOrder, "OE", "Ord.Canc. Conf.", lobjOrder["OELastModifiedDateTime"], lobjOrder["OEOrderNumber"], lobjOrder["OEPrice"]));
                else if (lobjOrder["OELastModifiedDateTime"] != lobjOrder["OEEntryDateTime"])
                    lobjRows.Add(ActivityRow(lobjOrder, "OE", "Ord.Mod. Conf.", lobjOrder["OELastModifiedDateTime"], lobjOrder["OEOrderNumber"], lobjOrder["OEPrice"]));
            }
            foreach (Dictionary<string, string> lobjTrade in BookRows(Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin), "TR", pobjParameters))
                lobjRows.Add(ActivityRow(lobjTrade, "TR", "Trade Conf.", lobjTrade["TRTradeTime"], lobjTrade["TROrderNumber"], lobjTrade["TRPrice"]));
            string lstrSymbol = (pobjParameters["symbol"] ?? "").Trim(), lstrOrder = (pobjParameters["ordernumber"] ?? "").Trim();
            DateTime? ldteFrom = Moment(pobjParameters["ActivityLogTime"]), ldteTo = Moment(pobjParameters["ActivityLogToTime"]);
            IEnumerable<Dictionary<string, string>> lobjShown = lobjRows.Where(r =>
                (lstrSymbol.Length == 0 || r["Symbol"].IndexOf(lstrSymbol, StringComparison.OrdinalIgnoreCase) >= 0)
                && (lstrOrder.Length == 0 || r["Order No"] == lstrOrder)
                && (ldteFrom == null || Moment(r["Time"])?.TimeOfDay >= ldteFrom.Value.TimeOfDay) && (ldteTo == null || Moment(r["Time"])?.TimeOfDay <= ldteTo.Value.TimeOfDay));
            return BrokerServer.Answer.Table("", ACTIVITY_LOG_FIELDS, lobjShown.OrderBy(r => Moment(r["Time"])));
        }

        Dictionary<string, string> ActivityRow(Dictionary<string, string> pobjRow, string pstrPrefix, string pstrActivity, string pstrTime, string pstrOrderNumber, string pstrPrice)
        {
            Dictionary<string, string> lobjRow = BookRow(pobjRow, pstrPrefix);
            lobjRow["Time"] = pstrTime;
            lobjRow["Activity"] = pstrActivity;
            lobjRow["Exchange"] = lobjRow["Exch"];
            lobjRow["Series"] = pobjRow[pstrPrefix + "Series"];
            lobjRow["Order No"] = pstrOrderNumber;
            lobjRow["B/S"] = lobjRow["Buy/Sell"];
            lobjRow["Volume"] = pobjRow[pstrPrefix + "Volume"];
            lobjRow["Price"] = pstrPrice;
            // The log's User is the back-office id, as its Account (the terminal reads both from one
            // field of a live line, and looks a User up by that id).
            lobjRow["User"] = lobjRow["Account"] = pobjRow[pstrPrefix + "USBackOfficeId"];
            return lobjRow;
        }

        /// <summary>A stored time, or a posted bound (a time of day); null for none.</summary>
        static DateTime? Moment(string pstrTime)
        {
            DateTime ldteTime;
            if (string.IsNullOrWhiteSpace(pstrTime)) return null;
            if (DateTime.TryParseExact(pstrTime, "dd-MMM-yyyy HH:mm:ss", INVARIANT, DateTimeStyles.None, out ldteTime)
                || DateTime.TryParse(pstrTime, INVARIANT, DateTimeStyles.None, out ldteTime)) return ldteTime;
            return null;
        }
    }
}
