// Stand-in for the broker's server (not part of the product): the list of an arbitrage
// portfolio's lines (Arbitrage Portfolio), under the lines' columns even while none is kept, since
// the screen adds each line it saves under the columns of its first listing.
using System.Collections.Specialized;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] ARBITRAGE_DETAIL_FIELDS = { "APDID", "APDAPID", "APDIndexStockFlag", "APDIDExchange", "APDIDMarket", "APDIDSegment", "APDToken", "APDSymbolIndex", "APDSeries", "APDWeightage", "APDRowState", "APDFutureLeg" };

        string ArbitragePortfolioDetails(NameValueCollection pobjParameters, string pstrKey)
        {
            return BrokerServer.Answer.Table("", ARBITRAGE_DETAIL_FIELDS, Filter(mobjStore.Table("ArbitragePortfolioDetail"), pobjParameters, pstrKey));
        }
    }
}
