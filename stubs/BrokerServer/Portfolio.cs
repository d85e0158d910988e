// Stand-in for the broker's server (not part of the product): the client's own portfolio. The
// scrips that the portfolio screen adds (AddPortfolioScript: exchange, symbol, series, userid1 the
// client code, buysell 1 or 2, quantity, price) are summed into holdings a scrip (ListPortfolio):
// net quantity, average buy price, cost, last price, market value and P/L, a Total row, the
// screen's skipped record and the holdings' tokens, "|" separated, as the last record. The
// holdings of User Stocks (ListUserStocks) are the client's equities: its cash market trades
// (market 1, delivered unless sold) bought less sold, valued at the last price, with a totals
// record whose place the header's fifth field gives; DpSquareOff sells the rows it names at market.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] HOLDING_FIELDS = { "SELECT", "Symbol", "Net Qty", "Series", "Avg. Price", "Cost", "LTP", "Market Value", "P/L" };

        string ListPortfolio(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            string lstrClient = string.IsNullOrEmpty(pobjParameters["USBackOfficeId"]) ? Field(pobjUser, "USBackOfficeId") : pobjParameters["USBackOfficeId"];
            string lstrExchange = pobjParameters["exchange"] ?? "", lstrType = pobjParameters["portfoliotype1"] ?? "1";
            List<Dictionary<string, string>> lobjHoldings = new List<Dictionary<string, string>>();
            List<string> lobjTokens = new List<string>();
            foreach (var lobjScrip in mobjStore.Table("PortfolioScript")
                .Where(r => string.Equals(Field(r, "userid1"), lstrClient, StringComparison.OrdinalIgnoreCase) && (lstrExchange == "" || lstrExchange == "3" || Field(r, "exchange") == lstrExchange))
                .GroupBy(r => new { Exchange = Field(r, "exchange"), Symbol = Field(r, "symbol").ToUpperInvariant(), Series = Field(r, "series") }))
            {
                decimal ldecBought = lobjScrip.Where(r => Field(r, "buysell") == "1").Sum(r => Number(Field(r, "quantity")));
                decimal ldecNet = ldecBought - lobjScrip.Where(r => Field(r, "buysell") != "1").Sum(r => Number(Field(r, "quantity")));
                if (lstrType == "1" && ldecNet <= 0 || lstrType == "2" && ldecNet != 0 || lstrType == "3" && ldecNet >= 0) continue;
                decimal ldecAverage = ldecBought == 0 ? 0 : Math.Round(lobjScrip.Where(r => Field(r, "buysell") == "1").Sum(r => Number(Field(r, "quantity")) * Number(Field(r, "price"))) / ldecBought, 2);
                Dictionary<string, string> lobjContract = mobjStore.Table("Contract").FirstOrDefault(c => Field(c, "Exchange") == lobjScrip.Key.Exchange && string.Equals(Field(c, "Symbol"), lobjScrip.Key.Symbol, StringComparison.OrdinalIgnoreCase) && Field(c, "Series") == lobjScrip.Key.Series);
                decimal ldecLast = lobjContract == null ? ldecAverage : Number(Field(lobjContract, "LastPrice"));
                Dictionary<string, string> lobjHolding = Store.NewRow();
                lobjHolding["SELECT"] = "-1"; // a holding is no single record the screen may edit or delete
                lobjHolding["Symbol"] = lobjScrip.Key.Symbol;
                lobjHolding["Net Qty"] = Text(ldecNet);
                lobjHolding["Series"] = lobjScrip.Key.Series;
                lobjHolding["Avg. Price"] = Text(ldecAverage);
                lobjHolding["Cost"] = Text(ldecNet * ldecAverage);
                lobjHolding["LTP"] = Text(ldecLast);
                lobjHolding["Market Value"] = Text(ldecNet * ldecLast);
                lobjHolding["P/L"] = Text(ldecNet * (ldecLast - ldecAverage));
                lobjHoldings.Add(lobjHolding);
                lobjTokens.Add(lobjContract == null ? "0" : lobjContract["Token"]);
            }
            if (lobjHoldings.Count == 0) return BrokerServer.Answer.Table("No Records Found", HOLDING_FIELDS, lobjHoldings);
            Dictionary<string, string> lobjTotal = Store.NewRow();
            lobjTotal["SELECT"] = "-1";
            lobjTotal["Symbol"] = "Total";
            foreach (string lstrName in new[] { "Cost", "Market Value", "P/L" }) lobjTotal[lstrName] = Text(lobjHoldings.Sum(h => Number(h[lstrName])));
            lobjHoldings.Add(lobjTotal);
            return BrokerServer.Answer.Table("", HOLDING_FIELDS, lobjHoldings) + "~~" + string.Join("|", lobjTokens);
        }

        static readonly string[] USER_STOCK_FIELDS = { "Token", "Stock Name", "User", "UserId", "Net Available", "Bought Price", "CMP", "CURR. VALUE", "P/L" };

        /// <summary>
        /// The equities that the client (its back office id posted, else the user) holds: one row
        /// an exchange and token of its cash market trades whose buys exceed its sells.
        /// </summary>
        List<Dictionary<string, string>> UserStocks(Dictionary<string, string> pobjClient)
        {
            List<Dictionary<string, string>> lobjStocks = new List<Dictionary<string, string>>();
            foreach (var lobjTrades in mobjStore.Table("Trade").Where(t => t["TRMarket"] == "1" && string.Equals(Field(t, "TRUSBackOfficeId"), Field(pobjClient, "USBackOfficeId"), StringComparison.OrdinalIgnoreCase))
                .GroupBy(t => t["TRSource"] + "^" + t["TRToken"]))
            {
                decimal ldecBought = lobjTrades.Where(t => t["TRBuySellIndicator"] == "1").Sum(t => Number(t["TRVolume"]));
                decimal ldecNet = ldecBought - lobjTrades.Where(t => t["TRBuySellIndicator"] != "1").Sum(t => Number(t["TRVolume"]));
                if (ldecNet <= 0) continue;
                decimal ldecAverage = Math.Round(lobjTrades.Where(t => t["TRBuySellIndicator"] == "1").Sum(t => Number(t["TRVolume"]) * Number(t["TRPrice"])) / ldecBought, 2);
                Dictionary<string, string> lobjFirst = lobjTrades.First(), lobjStock = Store.NewRow();
                decimal ldecLast = Number(Contract(lobjFirst["TRToken"], lobjFirst["TRSource"])["LastPrice"]);
                lobjStock["Token"] = lobjFirst["TRToken"];
                lobjStock["Stock Name"] = lobjFirst["TRSymbol"];
                lobjStock["User"] = Field(pobjClient, "USBackOfficeId");
                lobjStock["UserId"] = pobjClient["USID"];
                lobjStock["Net Available"] = Text(ldecNet);
                lobjStock["Bought Price"] = Text(ldecAverage);
                lobjStock["CMP"] = Text(ldecLast);
                lobjStock["CURR. VALUE"] = Text(ldecNet * ldecLast);
                lobjStock["P/L"] = Text(ldecNet * (ldecLast - ldecAverage));
                lobjStock["Exchange"] = lobjFirst["TRSource"];
                lobjStocks.Add(lobjStock);
            }
            return lobjStocks;
        }

        string ListUserStocks(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjClient = ClientUser(pobjUser, pblnAdmin, pobjParameters);
            if (lobjClient == null) return BrokerServer.Answer.Failure("Client not found");
            List<Dictionary<string, string>> lobjStocks = UserStocks(lobjClient);
            if (lobjStocks.Count == 0) return BrokerServer.Answer.Table("No Records Found", USER_STOCK_FIELDS, lobjStocks);
            Dictionary<string, string> lobjTotal = Store.NewRow();
            lobjTotal["Stock Name"] = "Total";
            foreach (string lstrName in new[] { "CURR. VALUE", "P/L" }) lobjTotal[lstrName] = Text(lobjStocks.Sum(h => Number(h[lstrName])));
            string lstrAnswer = BrokerServer.Answer.Table("", USER_STOCK_FIELDS, lobjStocks.Concat(new[] { lobjTotal }));
            return lstrAnswer.Insert(lstrAnswer.IndexOf('~'), "|" + lobjStocks.Count);
        }

        /// <summary>
        /// Sells at market the quantity (Qty0, Qty1...) of each held token (OEToken0...) named,
        /// for the client of Account0...; NUMBEROFRECORDS rows.
        /// </summary>
        string DpSquareOff(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            int lintPlaced = 0;
            for (int lintRow = 0; lintRow < (int)Number(pobjParameters["NUMBEROFRECORDS"]); lintRow++)
            {
                NameValueCollection lobjClient = new NameValueCollection { { "USBackOfficeId", pobjParameters["Account" + lintRow] ?? "" } };
                Dictionary<string, string> lobjOwner = ClientUser(pobjUser, pblnAdmin, lobjClient);
                Dictionary<string, string> lobjStock = lobjOwner == null ? null : UserStocks(lobjOwner).FirstOrDefault(h => h["Token"] == pobjParameters["OEToken" + lintRow]);
                if (lobjStock == null || Number(pobjParameters["Qty" + lintRow]) <= 0) continue;
                NameValueCollection lobjOrder = new NameValueCollection { { "OEToken", lobjStock["Token"] }, { "OEDestination", lobjStock["Exchange"] }, { "OEBuySellIndicator", "2" },
                    { "OEVolume", pobjParameters["Qty" + lintRow] }, { "OEPrice", "0" }, { "USBackOfficeId", lobjStock["User"] } };
                string lstrAnswer = AddOrder(pobjUser, lobjOrder);
                if (!lstrAnswer.StartsWith("0|")) return lstrAnswer;
                lintPlaced++;
            }
            return BrokerServer.Answer.Success(lintPlaced + " sell orders placed");
        }
    }
}
