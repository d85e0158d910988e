// Stand-in for the broker's server (not part of the product): the exchanges' auctions, kept in its
// Auction table (exchange, market, token, symbol, series, auction, settlement and notice numbers,
// quantity, ceiling and floor prices, status). The offers of an auction are the pending sell orders
// of its contract, the bids the pending buy orders; its last price is the contract's.
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] AUCTION_COLUMNS = { "Exchange", "Market", "Token", "Symbol", "Series", "Auction No", "Settlement No", "Notice No", "Quantity", "Floor Price", "Closing Rate",
            "Total Buy Qty", "Best Buy Price", "Total Sell Qty", "Best Sell Price", "Status" };

        /// <summary>
        /// The auctions of the posted exchange as the auction market watch reads them: a header
        /// whose third and fourth fields are the last row's and the last column's index, names,
        /// types, widths and positions, then one auction a record.
        /// </summary>
        string ListAuctions(NameValueCollection pobjParameters)
        {
            string lstrExchange = Parameter(pobjParameters, n => n.ToLowerInvariant().Contains("exchange"));
            List<string> lobjRecords = new List<string>();
            foreach (Dictionary<string, string> lobjAuction in mobjStore.Table("Auction").Where(a => string.IsNullOrEmpty(lstrExchange) || a["Exchange"] == lstrExchange))
            {
                List<Dictionary<string, string>> lobjBids = AuctionOrders(lobjAuction, "1"), lobjOffers = AuctionOrders(lobjAuction, "2");
                Dictionary<string, string> lobjContract = Contract(lobjAuction["Token"], lobjAuction["Exchange"]);
                lobjRecords.Add(Join(lobjAuction["Exchange"], lobjAuction["Market"], lobjAuction["Token"], lobjAuction["Symbol"], lobjAuction["Series"], lobjAuction["AuctionNumber"],
                    lobjAuction["SettlementNumber"], lobjAuction["NoticeNumber"], lobjAuction["Quantity"], lobjAuction["FloorPrice"], lobjContract == null ? "" : Field(lobjContract, "ClosePrice"),
                    Text(lobjBids.Sum(o => Number(o["OEVolumeRemaining"]))), Text(lobjBids.Select(o => Number(o["OEPrice"])).DefaultIfEmpty(0).Max()),
                    Text(lobjOffers.Sum(o => Number(o["OEVolumeRemaining"]))), Text(lobjOffers.Select(o => Number(o["OEPrice"])).DefaultIfEmpty(0).Min()), lobjAuction["Status"]));
            }
            return Records(new[] { "0||" + (lobjRecords.Count - 1) + "|" + (AUCTION_COLUMNS.Length - 1), Join(AUCTION_COLUMNS),
                Join(AUCTION_COLUMNS.Select((c, i) => i < 3 || i > 4 && i != 15 ? "Decimal" : "String").ToArray()), Join(AUCTION_COLUMNS.Select(c => "90").ToArray()),
                Join(AUCTION_COLUMNS.Select((c, i) => (i + 1).ToString()).ToArray()) }.Concat(lobjRecords));
        }

        /// <summary>
        /// The depth of the auction of the posted scrip (marketbypricesource, marketbypricetoken),
        /// in the order of frmAuctionMBP.AuctionMktByPrice1: the auction, its quantity, ceiling and
        /// floor, the lowest offer, the quantity offered, the last price and the five lowest offers.
        /// </summary>
        string AuctionDepth(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjAuction = mobjStore.Table("Auction").FirstOrDefault(a => a["Exchange"] == pobjParameters["marketbypricesource"] && a["Token"] == pobjParameters["marketbypricetoken"]);
            if (lobjAuction == null) return BrokerServer.Answer.Failure("No auction for " + pobjParameters["marketbypricetoken"]);
            Dictionary<string, string> lobjContract = Contract(lobjAuction["Token"], lobjAuction["Exchange"]);
            var lobjLevels = AuctionOrders(lobjAuction, "2").GroupBy(o => Number(o["OEPrice"])).OrderBy(g => g.Key).Select(g => new { Price = g.Key, Qty = g.Sum(o => Number(o["OEVolumeRemaining"])) }).ToList();
            List<string> lobjFields = new List<string> { "4141", lobjAuction["Exchange"], lobjAuction["Market"], lobjAuction["Token"], lobjAuction["Token"], lobjAuction["Token"], lobjAuction["AuctionNumber"],
                "1", "1", lobjAuction["NoticeNumber"], lobjAuction["Token"], lobjAuction["Quantity"], Price(Number(lobjAuction["CeilingPrice"])), Price(Number(lobjAuction["FloorPrice"])),
                Price(lobjLevels.Select(l => l.Price).DefaultIfEmpty(0).First()), Text(lobjLevels.Sum(l => l.Qty)), Price(lobjContract == null ? 0 : Number(Field(lobjContract, "LastPrice"))) };
            for (int lintLevel = 0; lintLevel < 5; lintLevel++)
            {
                lobjFields.Add(lintLevel < lobjLevels.Count ? Price(lobjLevels[lintLevel].Price) : "0");
                lobjFields.Add(lintLevel < lobjLevels.Count ? Text(lobjLevels[lintLevel].Qty) : "0");
            }
            lobjFields.Add(lobjFields.Count.ToString());
            return Records(new[] { "0||1", Join(lobjFields.ToArray()) });
        }

        /// <summary>
        /// Prices with their two decimals, as the depth shows them.
        /// </summary>
        static string Price(decimal pdecPrice)
        {
            return pdecPrice.ToString("0.00", INVARIANT);
        }

        List<Dictionary<string, string>> AuctionOrders(Dictionary<string, string> pobjAuction, string pstrSide)
        {
            return mobjStore.Table("Order").Where(o => o["OEStatus"] == PENDING && o["OEToken"] == pobjAuction["Token"] && o["OESource"] == pobjAuction["Exchange"] && o["OEBuySellIndicator"] == pstrSide && Number(o["OEPrice"]) > 0).ToList();
        }
    }
}
