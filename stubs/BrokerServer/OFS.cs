// Stand-in for the broker's server (not part of the product): offers for sale. GetOFSDetails lists
// the OFS table's offers (through Generic). An order of the OFS market (7) is a bid on the offer of
// its scrip code: whole lots of MIN_BID_QTY at a price on the offer's tick (TICKPRICE, paise) and not
// below its FLOORPRICE, kept pending as an order of market 7, which Match leaves alone (OFS bids are
// allotted after the offer closes). ListBulkOrders_OFS is the order book of market 7,
// EditBulkOFSOrders sets the price of the user's pending bids that BULKOLDIDS names, and a cancel of
// all of a book's orders (DeleteOrder with OEID0, OEID1...) cancels every batch.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string OFS_MARKET = "7";

        string AddOFSBid(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjOffer = mobjStore.Table("OFS").FirstOrDefault(r => Field(r, "ScripCode") == (pobjParameters["OEToken"] ?? "").Trim());
            if (lobjOffer == null) return BrokerServer.Answer.Failure("No offer for sale of scrip " + pobjParameters["OEToken"]);
            decimal ldecLot = Math.Max(1, Number(Field(lobjOffer, "MIN_BID_QTY"))), ldecVolume = Number(pobjParameters["OEVolume"]);
            if (ldecVolume <= 0 || ldecVolume % ldecLot != 0) return BrokerServer.Answer.Failure("Quantity must be a positive multiple of " + Text(ldecLot));
            string lstrCheck = CheckOFSPrice(lobjOffer, Number(pobjParameters["OEPrice"]));
            return lstrCheck != null ? BrokerServer.Answer.Failure(lstrCheck) : AddOrder(pobjUser, pobjParameters);
        }

        /// <summary>Null when the price suits the offer, else why not.</summary>
        static string CheckOFSPrice(Dictionary<string, string> pobjOffer, decimal pdecPrice)
        {
            decimal ldecTick = Number(Field(pobjOffer, "TICKPRICE")) / 100, ldecFloor = Number(Field(pobjOffer, "FLOORPRICE"));
            if (ldecTick > 0 && pdecPrice % ldecTick != 0) return "Price must be a multiple of " + Text(ldecTick);
            return pdecPrice < ldecFloor ? "Price must not be below the floor price " + Text(ldecFloor) : null;
        }

        string EditBulkOFSOrders(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<string> lobjDone = new List<string>(), lobjRefused = new List<string>();
            foreach (string lstrId in (pobjParameters["BULKOLDIDS"] ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0))
            {
                Dictionary<string, string> lobjOrder = FindOrder(lstrId, null);
                Dictionary<string, string> lobjOffer = lobjOrder == null || lobjOrder["OEMarket"] != OFS_MARKET ? null : mobjStore.Table("OFS").FirstOrDefault(r => Field(r, "ScripCode") == lobjOrder["OEToken"]);
                string lstrAnswer = lobjOffer == null ? "1|Bid " + lstrId + " not found" : CheckOFSPrice(lobjOffer, Number(pobjParameters["OEPrice"])) ?? EditOrder(pobjUser, pblnAdmin, new NameValueCollection { { "OEID", lstrId }, { "OEPrice", pobjParameters["OEPrice"] } });
                (lstrAnswer.StartsWith("0|", StringComparison.Ordinal) ? lobjDone : lobjRefused).Add(lstrAnswer.Contains("|") ? lstrAnswer.Split('|')[1] : lstrAnswer);
            }
            if (lobjDone.Count == 0) return BrokerServer.Answer.Failure(lobjRefused.Count > 0 ? string.Join("; ", lobjRefused) : "No bid to modify");
            return BrokerServer.Answer.Success(string.Join("; ", lobjDone.Concat(lobjRefused)));
        }

        /// <summary>A cancel of all the book's orders names them in batches, OEID0, OEID1...: as one OEID list.</summary>
        static NameValueCollection OrderIdBatches(NameValueCollection pobjParameters)
        {
            NameValueCollection lobjAll = new NameValueCollection(pobjParameters);
            lobjAll["OEID"] = string.Join(",", pobjParameters.AllKeys.Where(n => n != null && n.StartsWith("OEID", StringComparison.OrdinalIgnoreCase) && n.Length > 4 && char.IsDigit(n[4])).Select(n => pobjParameters[n]));
            return lobjAll;
        }
    }
}
