// Stand-in for the broker's server (not part of the product): the market statistics. Top
// gainers are the contracts of the posted exchange and market (any, for "All") whose last price stands above
// their previous close (ClosePrice), by their change in per cent, the greatest first.
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] TOP_GAINER_FIELDS = { "TGEXID", "TGMarket", "TGToken", "TGSymbol", "TGSeries", "TGInstrumentName", "TGLastTradePrice", "TGClosePrice", "TGPercentageChangeInPrice", "TGVolumeTradedToday" };

        string TopGainers(NameValueCollection pobjParameters)
        {
            int lintTop = (int)Number(pobjParameters["Top"]);
            var lobjGainers = mobjStore.Table("Contract")
                .Where(c => Chosen(c["Exchange"], pobjParameters["TGEXID"]) && Chosen(c["Market"], pobjParameters["TGMarket"]) && Number(Field(c, "ClosePrice")) > 0)
                .Select(c => new { Contract = c, Change = (Number(c["LastPrice"]) - Number(c["ClosePrice"])) * 100 / Number(c["ClosePrice"]) })
                .Where(g => g.Change > 0).OrderByDescending(g => g.Change).Take(lintTop > 0 ? lintTop : int.MaxValue).ToList();
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (var lobjGainer in lobjGainers)
            {
                Dictionary<string, string> lobjContract = lobjGainer.Contract, lobjRow = Store.NewRow();
                lobjRow["TGEXID"] = lobjContract["Exchange"];
                lobjRow["TGMarket"] = lobjContract["Market"];
                lobjRow["TGToken"] = lobjContract["Token"];
                lobjRow["TGSymbol"] = lobjContract["Symbol"];
                lobjRow["TGSeries"] = lobjContract["Series"];
                lobjRow["TGInstrumentName"] = lobjContract["InstrumentName"];
                lobjRow["TGLastTradePrice"] = lobjContract["LastPrice"];
                lobjRow["TGClosePrice"] = lobjContract["ClosePrice"];
                lobjRow["TGPercentageChangeInPrice"] = Text(decimal.Round(lobjGainer.Change, 2));
                lobjRow["TGVolumeTradedToday"] = Text(mobjStore.Table("Trade").Where(t => t["TRToken"] == lobjContract["Token"] && t["TRSource"] == lobjContract["Exchange"]).Sum(t => Number(t["TRVolume"])));
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", TOP_GAINER_FIELDS, lobjRows);
        }

        /// <summary>
        /// "All" in the screen's lists posts no id, or one below 1.
        /// </summary>
        static bool Chosen(string pstrValue, string pstrPosted)
        {
            return Number(pstrPosted) < 1 || pstrValue == pstrPosted.Trim();
        }
    }
}
