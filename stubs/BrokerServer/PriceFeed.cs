// Stand-in for the broker's server (not part of the product): the prices of its broadcast
// connection (TradeFeed.cs). The terminal asks there for the scrips that the exchange's own feed
// does not carry (NSE, NCDEX, NMCE, MCX): a market watch with "OPEN|user|key|watch|keys" (CLOSE
// and REMOVE end it), a depth with "OPENMBP|user|key|keys" (CLOSEMBP ends it), each key
// "token^exchange^market" and the keys split by '~'. Each round, every scrip asked for moves by a
// few ticks from the contract's last price (never below one tick) and goes to the connection as
// a market watch line (61) or a depth line (60), in the fields the terminal's screens read.
using System;
using System.Collections.Generic;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        readonly Dictionary<string, decimal> mobjFeedPrices = new Dictionary<string, decimal>();
        readonly Dictionary<string, decimal[]> mobjFeedHighLows = new Dictionary<string, decimal[]>();
        readonly Random mobjFeedRandom = new Random();

        /// <summary>
        /// The keys of each market watch (by its id) and of the depths that a connection asks for.
        /// </summary>
        class PriceSubscriptions
        {
            public readonly Dictionary<string, HashSet<string>> Watches = new Dictionary<string, HashSet<string>>();
            public readonly HashSet<string> Depths = new HashSet<string>();

            public void Request(string pstrRequest)
            {
                string[] larrFields = pstrRequest.Split('|');
                string lstrCode = larrFields[0].Trim().ToUpperInvariant();
                bool lblnDepth = lstrCode == "OPENMBP" || lstrCode == "CLOSEMBP";
                int lintKeys = lblnDepth ? 3 : 4;
                if (larrFields.Length < lintKeys) return;
                IEnumerable<string> lobjKeys = larrFields.Length > lintKeys ? larrFields[lintKeys].Split(new[] { '~' }, StringSplitOptions.RemoveEmptyEntries).Select(k => string.Join("^", k.Split('^').Take(3))) : new string[0];
                lock (this)
                {
                    if (lstrCode == "OPENMBP") Depths.UnionWith(lobjKeys);
                    else if (lstrCode == "CLOSEMBP") Depths.ExceptWith(lobjKeys);
                    else if (lstrCode == "OPEN") Watches[larrFields[3]] = new HashSet<string>(lobjKeys);
                    else if (lstrCode == "CLOSE" || (lstrCode == "REMOVE" && larrFields.Length == 4)) Watches.Remove(larrFields[3]);
                    else if (lstrCode == "REMOVE" && Watches.ContainsKey(larrFields[3])) Watches[larrFields[3]].ExceptWith(lobjKeys);
                }
            }
        }

        /// <summary>
        /// This round's lines of the scrips asked for: each scrip's price moves once.
        /// </summary>
        List<string> PriceLines(PriceSubscriptions pobjSubscriptions)
        {
            HashSet<string> lobjWatched, lobjDepths;
            lock (pobjSubscriptions)
            {
                lobjWatched = new HashSet<string>(pobjSubscriptions.Watches.Values.SelectMany(k => k));
                lobjDepths = new HashSet<string>(pobjSubscriptions.Depths);
            }
            List<string> lobjLines = new List<string>();
            foreach (string lstrKey in lobjWatched.Union(lobjDepths))
            {
                string[] larrKey = lstrKey.Split('^');
                Dictionary<string, string> lobjContract = larrKey.Length < 3 ? null : mobjStore.Table("Contract").FirstOrDefault(c => Field(c, "Token") == larrKey[0] && Field(c, "Exchange") == larrKey[1] && Field(c, "Market") == larrKey[2]);
                if (lobjContract == null) continue;
                decimal ldecTick = Number(Field(lobjContract, "TickSize"));
                if (ldecTick <= 0) ldecTick = 0.05m;
                decimal ldecPrice;
                lock (mobjFeedPrices)
                {
                    if (!mobjFeedPrices.TryGetValue(lstrKey, out ldecPrice)) ldecPrice = Number(Field(lobjContract, "LastPrice"));
                    ldecPrice = mobjFeedPrices[lstrKey] = Math.Max(ldecTick, ldecPrice + mobjFeedRandom.Next(-5, 6) * ldecTick);
                }
                decimal[] larrHighLow;
                if (!mobjFeedHighLows.TryGetValue(lstrKey, out larrHighLow)) larrHighLow = mobjFeedHighLows[lstrKey] = new[] { ldecPrice, ldecPrice };
                larrHighLow[0] = Math.Max(larrHighLow[0], ldecPrice); larrHighLow[1] = Math.Min(larrHighLow[1], ldecPrice);
                if (lobjWatched.Contains(lstrKey)) lobjLines.Add(PriceLine("61", larrKey, lobjContract, ldecPrice, ldecTick, larrHighLow));
                if (lobjDepths.Contains(lstrKey)) lobjLines.Add(PriceLine("60", larrKey, lobjContract, ldecPrice, ldecTick, larrHighLow));
            }
            return lobjLines;
        }

        /// <summary>
        /// 61: code, time, exchange, market, token, NSE token, exchange token, volume, last price, change's
        /// sign, amount and percentage, last quantity and time, average; best buy quantity, price, total;
        /// best sell quantity, price, total; close, open, high, low, two blanks, value, trades, circuits and
        /// five blanks. 60: the same head to the average, five buy and five sell levels (quantity, price,
        /// orders), total buy and sell, open, high, low, close, blank, trades, value, blank, circuits.
        /// The high and low are the extremes of the prices sent.
        /// </summary>
        static string PriceLine(string pstrCode, string[] parrKey, Dictionary<string, string> pobjContract, decimal pdecPrice, decimal pdecTick, decimal[] parrHighLow)
        {
            string lstrFormat = parrKey[2] == "4" ? "0.0000" : "0.00";
            Func<decimal, string> lobjPrice = d => d.ToString(lstrFormat, INVARIANT);
            decimal ldecClose = Number(Field(pobjContract, "ClosePrice"));
            if (ldecClose == 0) ldecClose = Number(Field(pobjContract, "LastPrice"));
            decimal ldecChange = pdecPrice - ldecClose;
            DateTime ldtNow = DateTime.Now;
            int lintVolume = 1500 + ldtNow.Second * 10;
            List<string> lobjFields = new List<string> { pstrCode, ldtNow.ToString("HH:mm:ss"), parrKey[1], parrKey[2], parrKey[0], "", parrKey[0], lintVolume.ToString(), lobjPrice(pdecPrice),
                ldecChange < 0 ? "-" : "+", lobjPrice(Math.Abs(ldecChange)), ldecClose == 0 ? "0.00" : (ldecChange * 100 / ldecClose).ToString("0.00", INVARIANT),
                "10", ldtNow.ToString("H:m:s"), lobjPrice(ldecClose + ldecChange / 2) };
            string lstrOpen = lobjPrice(Math.Max(pdecTick, ldecClose - 2 * pdecTick)), lstrHigh = lobjPrice(parrHighLow[0]), lstrLow = lobjPrice(parrHighLow[1]);
            string lstrValue = (lintVolume * pdecPrice).ToString("0", INVARIANT), lstrUpper = lobjPrice(ldecClose * 1.2m), lstrLower = lobjPrice(ldecClose * 0.8m);
            if (pstrCode == "61")
            {
                lobjFields.AddRange(new[] { "100", lobjPrice(Math.Max(pdecTick, pdecPrice - pdecTick)), "900", "100", lobjPrice(pdecPrice + pdecTick), "800", lobjPrice(ldecClose), lstrOpen, lstrHigh, lstrLow, "", "", lstrValue, "25", lstrUpper, lstrLower, "", "", "", "", "" });
                return string.Join("|", lobjFields);
            }
            for (int lintSide = -1; lintSide <= 1; lintSide += 2)
                for (int i = 1; i <= 5; i++)
                    lobjFields.AddRange(new[] { (100 * i).ToString(), lobjPrice(Math.Max(pdecTick, pdecPrice + lintSide * i * pdecTick)), i.ToString() });
            lobjFields.AddRange(new[] { "1500", "1500", lstrOpen, lstrHigh, lstrLow, lobjPrice(ldecClose), "", "25", lstrValue, "", lstrUpper, lstrLower });
            return string.Join("|", lobjFields);
        }
    }
}
