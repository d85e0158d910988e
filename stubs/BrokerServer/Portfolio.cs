// Stand-in for the broker's server (not part of the product): the client's own portfolio. The
// scrips that the portfolio screen adds (AddPortfolioScript: exchange, symbol, series, userid1 the
// client code, buysell 1 or 2, quantity, price) are summed into holdings a scrip (ListPortfolio):
// net quantity, average buy price, cost, last price, market value and P/L, a Total row, the
// screen's skipped record and the holdings' tokens, "|" separated, as the last record.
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
    }
}
