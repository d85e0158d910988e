// Stand-in for the broker's server (not part of the product): the servlets of the order screens
// beside the orders themselves. ValidateTransactionPassword checks the transaction password that
// the terminal asks for before its first order of a session against the user's own. The baskets
// (Basket rows, their scrips and weights in BasketScrip rows) are listed, saved and deleted, turned
// into quantities for an amount at the scrips' last prices, and placed as one order a scrip under one
// reference (PlacedBasket), whose trades and refused lines ListBasketTrades lists. A spread
// or multi-leg order is placed, and modified, as one order a leg. Each new state of a user's order
// goes out on the broadcast connection (TradeFeed.cs) as an order stream message (50).
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;
using System.Text;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string BASKET = "Basket", BASKET_SCRIP = "BasketScrip", PLACED_BASKET = "PlacedBasket", BASKET_REFUSED = "BasketRefusedLine";
        static readonly string[] BASKET_SCRIP_FIELDS = { "ScripCode", "Symbol", "Weightage" };
        static readonly string[] BASKET_ORDER_FIELDS = { "ScripCode", "Symbol", "Weightage", "Price", "Qty" };
        static readonly string[] BASKET_SUMMARY_FIELDS = { "ActBasketReferenceNo", "BasketName", "UserId", "AdminUsId", "TradedQty", "TradedValue" };
        /// <summary>A basket's line as the basket trade detail places it again: the token first.</summary>
        static readonly string[] BASKET_LINE_FIELDS = { "Token", "Symbol", "Series", "BuySell", "Qty", "Price", "Userid", "LoginId", "ProClient", "DispClientType" };
        /// <summary>Where the terminal's order stream readers take each column of the order book's row.</summary>
        static readonly Dictionary<string, int> ORDER_STREAM_FIELDS = new Dictionary<string, int> { { "OEID", 2 }, { "Exch", 3 }, { "Segment", 4 }, { "OEToken", 5 },
            { "Ex. Order No", 8 }, { "Book", 9 }, { "Qty", 10 }, { "Pending Qty", 11 }, { "OEVolumeFilledToday", 14 }, { "Price", 15 }, { "Pro Cli", 28 }, { "User/Admin", 30 },
            { "Status", 32 }, { "Client Id", 53 }, { "Inst Type", 54 }, { "Symbol", 55 }, { "Ser", 56 }, { "Expiry Dt", 57 }, { "Buy/Sell", 60 }, { "Internal Ref. No.", 61 }, { "Value", 64 },
            { "Use Retn", 66 }, { "Entry Date Time", 68 }, { "Last Modified", 69 }, { "Market", 71 } };

        string ValidateTransactionPassword(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            string lstrPassword = Field(pobjUser, "USTransactionPassword");
            if (lstrPassword.Length == 0 || lstrPassword != (pobjParameters["usertransactionpassword"] ?? "")) return "1|Invalid Transaction Password"; // the lock screen shows all after "1|"
            return BrokerServer.Answer.Success("Transaction password valid");
        }

        string Basket(string pstrServlet, Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjBasket = mobjStore.Table(BASKET).FirstOrDefault(r => r["BskID"] == (pobjParameters["BasketId"] ?? "") && (Field(r, "USID") == pobjUser["USID"] || Field(r, "IsDefault") == "0"));
            switch (pstrServlet.ToLowerInvariant())
            {
                case "listbasket": return ListBasket(pobjUser);
                case "addeditbasketdetails": return SaveBasket(pobjUser, lobjBasket, pobjParameters);
                case "addbasketorder": return PlaceBasket(pobjUser, pobjParameters);
            }
            if (lobjBasket == null) return BrokerServer.Answer.Failure("Basket " + pobjParameters["BasketId"] + " not found");
            List<Dictionary<string, string>> lobjScrips = mobjStore.Table(BASKET_SCRIP).Where(r => r["BskID"] == lobjBasket["BskID"]).Select(r => new Dictionary<string, string>(r)).ToList();
            switch (pstrServlet.ToLowerInvariant())
            {
                case "deletebasket":
                    if (Field(lobjBasket, "USID") != pobjUser["USID"]) return BrokerServer.Answer.Failure("Only its owner may delete basket " + lobjBasket["BskName"]);
                    mobjStore.Table(BASKET).Remove(lobjBasket);
                    mobjStore.Table(BASKET_SCRIP).RemoveAll(r => r["BskID"] == lobjBasket["BskID"]);
                    mobjStore.Save();
                    return BrokerServer.Answer.Success("Basket " + lobjBasket["BskName"] + " deleted");
                case "listbasketorderdetail":
                    // Each scrip gets its weight's share of the amount in whole shares at its last price.
                    decimal ldecAmount = Number(pobjParameters["BasketAmount"]);
                    foreach (Dictionary<string, string> lobjScrip in lobjScrips)
                    {
                        Dictionary<string, string> lobjContract = Contract(lobjScrip["ScripCode"], Field(lobjBasket, "Exchange"));
                        decimal ldecPrice = lobjContract == null ? 0 : Number(lobjContract["LastPrice"]);
                        lobjScrip["Price"] = Text(ldecPrice);
                        lobjScrip["Qty"] = Text(ldecPrice > 0 ? Math.Floor(ldecAmount * Number(lobjScrip["Weightage"]) / 100 / ldecPrice) : 0);
                    }
                    return BrokerServer.Answer.Table("", BASKET_ORDER_FIELDS, lobjScrips);
                default:
                    return BrokerServer.Answer.Table("", BASKET_SCRIP_FIELDS, lobjScrips);
            }
        }

        /// <summary>
        /// The baskets a user may use, his own (IsDefault 1) and the broker's (0), as the basket
        /// screens read them: the four records after the header left empty, then BskID|BskName|IsDefault.
        /// </summary>
        string ListBasket(Dictionary<string, string> pobjUser)
        {
            List<Dictionary<string, string>> lobjBaskets = mobjStore.Table(BASKET).Where(r => Field(r, "USID") == pobjUser["USID"] || Field(r, "IsDefault") == "0").ToList();
            StringBuilder lobjText = new StringBuilder("0||" + lobjBaskets.Count + "|3~~~~");
            foreach (Dictionary<string, string> lobjBasket in lobjBaskets)
                lobjText.Append('~').Append(string.Join("|", new[] { lobjBasket["BskID"], lobjBasket["BskName"], lobjBasket["IsDefault"] }.Select(v => v.Replace("~", " ").Replace("|", " "))));
            return lobjText.ToString();
        }

        /// <summary>A new basket of the user (no BasketId) or his basket's scrips replaced: ScriptCode0, ScriptName0, Weightage0 and on.</summary>
        string SaveBasket(Dictionary<string, string> pobjUser, Dictionary<string, string> pobjBasket, NameValueCollection pobjParameters)
        {
            string lstrName = (pobjParameters["BasketName"] ?? "").Trim();
            if (!string.IsNullOrEmpty(pobjParameters["BasketId"]) && (pobjBasket == null || Field(pobjBasket, "USID") != pobjUser["USID"])) return BrokerServer.Answer.Failure("Basket " + pobjParameters["BasketId"] + " not found");
            if (pobjBasket == null)
            {
                if (lstrName.Length == 0) return BrokerServer.Answer.Failure("Basket name is missing");
                if (mobjStore.Table(BASKET).Any(r => Field(r, "USID") == pobjUser["USID"] && string.Equals(r["BskName"], lstrName, StringComparison.OrdinalIgnoreCase))) return BrokerServer.Answer.Failure("Basket " + lstrName + " already exists");
                pobjBasket = Store.NewRow();
                pobjBasket["BskID"] = mobjStore.NextId(BASKET, "BskID").ToString(CultureInfo.InvariantCulture);
                pobjBasket["BskName"] = lstrName;
                pobjBasket["IsDefault"] = "1";
                pobjBasket["USID"] = pobjUser["USID"];
                pobjBasket["Exchange"] = pobjParameters["ExchangeId"] ?? "1";
                mobjStore.Table(BASKET).Add(pobjBasket);
            }
            mobjStore.Table(BASKET_SCRIP).RemoveAll(r => r["BskID"] == pobjBasket["BskID"]);
            for (int i = 0; i < (int)Number(pobjParameters["rowcount"]); i++)
            {
                Dictionary<string, string> lobjScrip = Store.NewRow();
                lobjScrip["BskID"] = pobjBasket["BskID"];
                lobjScrip["ScripCode"] = pobjParameters["ScriptCode" + i] ?? "";
                lobjScrip["Symbol"] = pobjParameters["ScriptName" + i] ?? "";
                lobjScrip["Weightage"] = pobjParameters["Weightage" + i] ?? "0";
                mobjStore.Table(BASKET_SCRIP).Add(lobjScrip);
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Basket " + pobjBasket["BskName"] + " saved");
        }

        /// <summary>
        /// The first scrip comes in the order's own fields, each further one as ScriptInfoN,
        /// Symbol|Series|Qty| |0|Name|; every scrip becomes an order of the same side and client.
        /// The basket gets a new reference, or keeps the BasketRefNo posted (a residual basket sent
        /// again, whose refused lines it replaces); its orders keep it, and so do its refused lines.
        /// </summary>
        string PlaceBasket(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            string lstrRefNo = pobjParameters["BasketRefNo"] ?? "";
            if (!mobjStore.Table(PLACED_BASKET).Any(r => r["BasketRefNo"] == lstrRefNo && r["USID"] == pobjUser["USID"]))
            {
                Dictionary<string, string> lobjPlaced = Store.NewRow();
                lstrRefNo = lobjPlaced["BasketRefNo"] = mobjStore.NextId(PLACED_BASKET, "BasketRefNo").ToString(CultureInfo.InvariantCulture);
                lobjPlaced["USID"] = pobjUser["USID"];
                lobjPlaced["BasketName"] = pobjParameters["BasketName"] ?? "";
                mobjStore.Table(PLACED_BASKET).Add(lobjPlaced);
            }
            mobjStore.Table(BASKET_REFUSED).RemoveAll(r => r["BasketRefNo"] == lstrRefNo);
            List<string> lobjRefused = new List<string>();
            List<NameValueCollection> lobjOrders = new List<NameValueCollection> { pobjParameters };
            foreach (string lstrName in pobjParameters.AllKeys.Where(n => n != null && n.StartsWith("ScriptInfo", StringComparison.OrdinalIgnoreCase)))
            {
                string[] larrLine = (pobjParameters[lstrName] ?? "").Split('|');
                Dictionary<string, string> lobjContract = mobjStore.Table("Contract").FirstOrDefault(r => r["Symbol"] == larrLine[0] && larrLine.Length > 2 && r["Series"] == larrLine[1] && r["Exchange"] == pobjParameters["OEDestination"]);
                if (lobjContract == null) { lobjRefused.Add(larrLine[0] + ": not found"); continue; }
                NameValueCollection lobjLine = new NameValueCollection(pobjParameters);
                lobjLine["OEToken"] = lobjContract["Token"];
                lobjLine["OEVolume"] = larrLine[2];
                lobjOrders.Add(lobjLine);
            }
            foreach (NameValueCollection lobjOrder in lobjOrders)
            {
                string lstrAnswer = AddOrder(pobjUser, lobjOrder);
                if (lstrAnswer.StartsWith("0|", StringComparison.Ordinal)) { mobjStore.Table("Order").Last()["OEBasketRefNo"] = lstrRefNo; continue; }
                lobjRefused.Add(lstrAnswer.Split('|')[1]);
                Dictionary<string, string> lobjContract = Contract(lobjOrder["OEToken"], lobjOrder["OEDestination"]);
                if (lobjContract == null) continue;
                Dictionary<string, string> lobjLine = Store.NewRow();
                lobjLine["BasketRefNo"] = lstrRefNo;
                lobjLine["Token"] = lobjContract["Token"];
                lobjLine["Symbol"] = lobjContract["Symbol"];
                lobjLine["Series"] = lobjContract["Series"];
                lobjLine["BuySell"] = Side(lobjOrder["OEBuySellIndicator"]) == "2" ? "SELL" : "BUY";
                lobjLine["Qty"] = Text(Number(lobjOrder["OEVolume"]));
                lobjLine["Userid"] = pobjUser["USID"];
                string lstrClient = Parameter(lobjOrder, n => n.EndsWith("BackOfficeId", StringComparison.OrdinalIgnoreCase));
                lobjLine["LoginId"] = string.IsNullOrEmpty(lstrClient) ? Field(pobjUser, "USBackOfficeId") : lstrClient;
                lobjLine["ProClient"] = lobjOrder["OEProClientIndicator"] ?? "1";
                lobjLine["DispClientType"] = lobjOrder["OEIntuitionalClient"] ?? "";
                mobjStore.Table(BASKET_REFUSED).Add(lobjLine);
            }
            mobjStore.Save();
            if (lobjRefused.Count > 0) return BrokerServer.Answer.Failure(string.Join("; ", lobjRefused));
            return BrokerServer.Answer.Success(lobjOrders.Count + " basket orders placed");
        }

        /// <summary>
        /// The user's placed baskets (flag 1): one row each, its reference after the "=" of
        /// ActBasketReferenceNo, with the quantity and value it traded. Of the basket whose
        /// BasketRefNo is posted (the text after its "=" when it has one): its trades, one line a
        /// scrip and side (flag 2), or its refused lines (flag 3).
        /// </summary>
        string ListBasketTrades(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjBaskets = mobjStore.Table(PLACED_BASKET).Where(r => r["USID"] == pobjUser["USID"]).ToList();
            Func<string, List<Dictionary<string, string>>> Trades = pstrRefNo =>
            {
                HashSet<string> lobjOrderNumbers = new HashSet<string>(mobjStore.Table("Order").Where(o => Field(o, "OEBasketRefNo") == pstrRefNo && o["OEUSID"] == pobjUser["USID"]).Select(o => o["OEOrderNumber"]));
                return mobjStore.Table("Trade").Where(t => lobjOrderNumbers.Contains(t["TROrderNumber"])).ToList();
            };
            string lstrRefNo = pobjParameters["BasketRefNo"] ?? "";
            lstrRefNo = lstrRefNo.Substring(lstrRefNo.IndexOf('=') + 1).Trim();
            if (pobjParameters["flag"] != "1" && !lobjBaskets.Any(b => b["BasketRefNo"] == lstrRefNo)) return BrokerServer.Answer.Failure("Basket " + lstrRefNo + " not found");
            switch (pobjParameters["flag"])
            {
                case "1":
                    return BrokerServer.Answer.Table("", BASKET_SUMMARY_FIELDS, lobjBaskets.Select(b => new { Basket = b, Traded = Trades(b["BasketRefNo"]) }).Select(b => new Dictionary<string, string> {
                        { "ActBasketReferenceNo", "BasketRefNo=" + b.Basket["BasketRefNo"] }, { "BasketName", b.Basket["BasketName"] }, { "UserId", b.Basket["USID"] }, { "AdminUsId", b.Basket["USID"] },
                        { "TradedQty", Text(b.Traded.Sum(t => Number(t["TRVolume"]))) }, { "TradedValue", Text(b.Traded.Sum(t => Number(t["TRVolume"]) * Number(t["TRPrice"]))) } }));
                case "2":
                    return BrokerServer.Answer.Table("", BASKET_LINE_FIELDS, Trades(lstrRefNo).GroupBy(t => t["TRToken"] + "^" + t["TRBuySellIndicator"]).Select(g =>
                    {
                        Dictionary<string, string> lobjOrder = mobjStore.Table("Order").First(o => o["OEOrderNumber"] == g.First()["TROrderNumber"]);
                        decimal ldecQty = g.Sum(t => Number(t["TRVolume"]));
                        return new Dictionary<string, string> { { "Token", g.First()["TRToken"] }, { "Symbol", g.First()["TRSymbol"] }, { "Series", g.First()["TRSeries"] },
                            { "BuySell", g.First()["TRBuySellIndicator"] == "2" ? "SELL" : "BUY" }, { "Qty", Text(ldecQty) }, { "Price", Text(g.Sum(t => Number(t["TRVolume"]) * Number(t["TRPrice"])) / ldecQty) },
                            { "Userid", lobjOrder["OEUSID"] }, { "LoginId", lobjOrder["OEUSBackOfficeId"] }, { "ProClient", lobjOrder["OEProClientIndicator"] }, { "DispClientType", Field(lobjOrder, "OEIntuitionalClient") } };
                    }));
                case "3":
                    return BrokerServer.Answer.Table("", BASKET_LINE_FIELDS, mobjStore.Table(BASKET_REFUSED).Where(r => r["BasketRefNo"] == lstrRefNo));
            }
            return BrokerServer.Answer.Failure("Basket list " + pobjParameters["flag"] + " not known");
        }

        /// <summary>
        /// A spread or 2L/3L/4L order (AddMultiLegOrder): the first leg in the order's own fields,
        /// leg n (2 to 4) in the same names with n appended. Every leg becomes an order of the one
        /// client; the later legs keep the first leg's OEID as OESpreadId.
        /// </summary>
        string AddMultiLegOrder(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            List<string> lobjPlaced = new List<string>(), lobjRefused = new List<string>();
            string lstrFirstId = null;
            foreach (NameValueCollection lobjLeg in Legs(pobjParameters))
            {
                string lstrAnswer = AddOrder(pobjUser, lobjLeg);
                if (!lstrAnswer.StartsWith("0|", StringComparison.Ordinal)) { lobjRefused.Add(lstrAnswer.Split('|')[1]); continue; }
                Dictionary<string, string> lobjOrder = mobjStore.Table("Order").Last();
                if (lstrFirstId == null) lstrFirstId = lobjOrder["OEID"]; else lobjOrder["OESpreadId"] = lstrFirstId;
                lobjPlaced.Add(lobjOrder["OEOrderNumber"]);
            }
            mobjStore.Save();
            if (lobjRefused.Count > 0) return BrokerServer.Answer.Failure((lobjPlaced.Count > 0 ? "Placed " + string.Join(",", lobjPlaced) + "; " : "") + string.Join("; ", lobjRefused));
            return BrokerServer.Answer.Success("Spread order " + string.Join(",", lobjPlaced) + " placed");
        }

        /// <summary>
        /// EditSpreadOrder: the first leg's order (OEID) takes the order's own volume and price, the
        /// legs placed with it, in their order, those of leg 2 on.
        /// </summary>
        string EditSpreadOrder(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjOrders = mobjStore.Table("Order").Where(r => r["OEID"] == pobjParameters["OEID"] || Field(r, "OESpreadId") == pobjParameters["OEID"]).ToList();
            List<NameValueCollection> lobjLegs = Legs(pobjParameters);
            List<string> lobjDone = new List<string>();
            for (int i = 0; i < Math.Min(lobjOrders.Count, lobjLegs.Count); i++)
            {
                lobjLegs[i]["OEID"] = lobjOrders[i]["OEID"];
                string lstrAnswer = EditOrder(pobjUser, pblnAdmin, lobjLegs[i]);
                if (!lstrAnswer.StartsWith("0|", StringComparison.Ordinal)) return BrokerServer.Answer.Failure((lobjDone.Count > 0 ? string.Join("; ", lobjDone) + "; " : "") + lstrAnswer.Split('|')[1]);
                lobjDone.Add(lstrAnswer.Split('|')[1]);
            }
            if (lobjDone.Count == 0) return BrokerServer.Answer.Failure("Order not found");
            return BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }

        /// <summary>The legs of a multi-leg order, each with its own fields under the order's names.</summary>
        static List<NameValueCollection> Legs(NameValueCollection pobjParameters)
        {
            List<NameValueCollection> lobjLegs = new List<NameValueCollection> { pobjParameters };
            for (int lintLeg = 2; lintLeg <= 4; lintLeg++)
            {
                string lstrSuffix = lintLeg.ToString(CultureInfo.InvariantCulture);
                if (string.IsNullOrEmpty(pobjParameters["OEToken" + lstrSuffix])) continue;
                NameValueCollection lobjLeg = new NameValueCollection(pobjParameters);
                foreach (string lstrName in pobjParameters.AllKeys.Where(n => n != null && n.EndsWith(lstrSuffix, StringComparison.Ordinal) && pobjParameters[n.Substring(0, n.Length - 1)] != null))
                    lobjLeg[lstrName.Substring(0, lstrName.Length - 1)] = pobjParameters[lstrName];
                lobjLegs.Add(lobjLeg);
            }
            return lobjLegs;
        }

        /// <summary>
        /// The order stream messages (50) of the user's orders that changed after the OEID given (each
        /// change takes a new OEID), oldest first: an entry confirmation (2073) for an order not yet
        /// confirmed (also when it has traded since: its trade follows), a cancellation (2075), a fill
        /// as a trade confirmation (2222, as DeltaOrders codes a traded order), else a modification
        /// (2074). Each message holds the order book's row at the places of ORDER_STREAM_FIELDS, 29
        /// and 52 the user id, 67 the time of the change.
        /// </summary>
        List<string> OrderMessages(Dictionary<string, string> pobjUser, ref long plngSent, HashSet<string> pobjConfirmed)
        {
            List<string> lobjMessages = new List<string>();
            long llngSent = plngSent;
            foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order").Where(o => (long)Number(o["OEID"]) > llngSent).OrderBy(o => (long)Number(o["OEID"])).ToList())
            {
                plngSent = Math.Max(plngSent, (long)Number(lobjOrder["OEID"]));
                if (lobjOrder["OEUSID"] != pobjUser["USID"]) continue;
                string lstrCode = pobjConfirmed.Add(lobjOrder["OEOrderNumber"]) ? "2073" : lobjOrder["OEStatus"] == CANCELLED ? "2075" : lobjOrder["OEStatus"] == TRADED ? "2222" : lobjOrder["OEStatus"] == PENDING ? "2074" : null;
                if (lstrCode == null) continue;
                string[] larrFields = Enumerable.Repeat("", 72).ToArray();
                foreach (KeyValuePair<string, string> lobjColumn in OrderRow(lobjOrder)) if (ORDER_STREAM_FIELDS.ContainsKey(lobjColumn.Key)) larrFields[ORDER_STREAM_FIELDS[lobjColumn.Key]] = lobjColumn.Value;
                larrFields[0] = "50";
                larrFields[1] = lstrCode;
                larrFields[29] = larrFields[52] = lobjOrder["OEUSID"];
                larrFields[67] = larrFields[69];
                lobjMessages.Add(string.Join("|", larrFields.Select(v => (v ?? "").Replace("|", " "))));
            }
            return lobjMessages;
        }
    }
}
