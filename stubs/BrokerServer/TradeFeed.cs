// Stand-in for the broker's server (not part of the product): its TCP broadcast connection, on
// 127.0.0.1 at the HTTP port + 1 (8081; the terminal's BROADCASTSERVERIP in ports.txt). A terminal
// connects and names its session ("HeartBeat|<user id>|<login key>", a line); from then on each new
// state of that user's orders goes to it as an order stream message (50, Orders.cs), each new
// trade of that user (of every user, to an administrator's session: its clients') as a trade
// stream message (52, transaction code 2222) after the net position messages (82) of the
// positions it changed, one a line,
// fields on "|" at the places the terminal's trade readers take them, and the prices it asks for.
// Its DeltaDownloadTrades and DeltaDownloadOrders servlets give a ZALRORO user's trades and orders
// for the terminal's own store.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Collections.Specialized;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace BrokerServer
{
    public partial class Servlets
    {
        public void StartTradeFeed(int pintPort)
        {
            TcpListener lobjListener = new TcpListener(System.Net.IPAddress.Loopback, pintPort);
            lobjListener.Start();
            Console.WriteLine("Trade feed on 127.0.0.1:" + pintPort);
            new Thread(() =>
            {
                while (true)
                {
                    TcpClient lobjClient = lobjListener.AcceptTcpClient();
                    new Thread(() => FeedTrades(lobjClient)) { IsBackground = true }.Start();
                }
            }) { IsBackground = true }.Start();
        }

        void FeedTrades(TcpClient pobjClient)
        {
            try
            {
                NetworkStream lobjStream = pobjClient.GetStream();
                StreamReader lobjReader = new StreamReader(lobjStream, Encoding.ASCII);
                string[] larrHello = lobjReader.ReadLine().Split('|');
                // What the terminal sends later are its market watches' and depths' requests (PriceFeed.cs).
                PriceSubscriptions lobjSubscriptions = new PriceSubscriptions();
                new Thread(() => { try { string lstrRequest; while ((lstrRequest = lobjReader.ReadLine()) != null) lobjSubscriptions.Request(lstrRequest); } catch (IOException) { } catch (ObjectDisposedException) { } }) { IsBackground = true }.Start();
                Dictionary<string, string> lobjUser;
                long llngSent, llngOrdersSent;
                HashSet<string> lobjConfirmed;
                lock (mobjStore)
                {
                    if (larrHello.Length < 3 || !mobjSessions.TryGetValue(larrHello[2], out lobjUser)) return;
                    llngSent = mobjStore.Table("Trade").Select(t => (long)Number(t["TRID"])).DefaultIfEmpty(0).Max();
                    llngOrdersSent = mobjStore.Table("Order").Select(o => (long)Number(o["OEID"])).DefaultIfEmpty(0).Max();
                    lobjConfirmed = new HashSet<string>(mobjStore.Table("Order").Select(o => o["OEOrderNumber"]));
                }
                while (pobjClient.Connected)
                {
                    List<string> lobjMessages = new List<string>();
                    lock (mobjStore)
                    {
                        // The session has logged out.
                        if (!mobjSessions.ContainsKey(larrHello[2])) return;
                        // The order confirmations go before the trades of the same orders (Orders.cs).
                        lobjMessages.AddRange(OrderMessages(lobjUser, ref llngOrdersSent, lobjConfirmed));
                        foreach (Dictionary<string, string> lobjTrade in mobjStore.Table("Trade").Where(t => (long)Number(t["TRID"]) > llngSent).ToList())
                        {
                            llngSent = Math.Max(llngSent, (long)Number(lobjTrade["TRID"]));
                            if (lobjTrade["TRUSID"] != lobjUser["USID"] && lobjUser["USType"] != ADMINISTRATOR) continue;
                            // The positions the trade changed go first: the books list their trade from them.
                            lobjMessages.AddRange(NetPositionMessages(lobjTrade));
                            lobjMessages.Add(TradeMessage(lobjTrade));
                        }
                        lobjMessages.AddRange(PriceLines(lobjSubscriptions));
                    }
                    foreach (string lstrMessage in lobjMessages)
                    {
                        byte[] larrMessage = Encoding.ASCII.GetBytes(lstrMessage + "\n");
                        lobjStream.Write(larrMessage, 0, larrMessage.Length);
                    }
                    Thread.Sleep(500);
                }
            }
            catch (IOException) { }
            catch (NullReferenceException) { }
            catch (ObjectDisposedException) { }
            finally { pobjClient.Close(); }
        }

        /// <summary>
        /// 0 the code, 1 the transaction code, 2 the trade's id, 3 exchange, 4 market, 5 token, 8 the
        /// trade number, 9 the quantity, 10 the price in paise (currency, and commodities of
        /// exchanges 1 and 2, in 1/10000), 11 the order number, 17 the user's login, 19 and 32 the
        /// client code, 31 the user id, 35 to 40 the contract (instrument, symbol, series, expiry,
        /// strike, option type), 41 the side (1 buy, 2 sell), 43 the value, 44 the lot, 45 the time:
        /// the places the trade ticker, the trade books and the quote strategies read them at.
        /// </summary>
        string TradeMessage(Dictionary<string, string> pobjTrade)
        {
            Dictionary<string, string> lobjContract = Contract(pobjTrade["TRToken"], pobjTrade["TRSource"]) ?? Store.NewRow();
            string[] larrFields = Enumerable.Repeat("", 46).ToArray();
            larrFields[0] = "52";
            larrFields[1] = "2222";
            larrFields[2] = pobjTrade["TRID"];
            larrFields[3] = pobjTrade["TRSource"];
            larrFields[4] = pobjTrade["TRMarket"];
            larrFields[5] = pobjTrade["TRToken"];
            larrFields[8] = pobjTrade["TRNumber"];
            larrFields[9] = pobjTrade["TRVolume"];
            larrFields[10] = Paise(pobjTrade["TRPrice"], pobjTrade["TRMarket"], pobjTrade["TRSource"]);
            larrFields[11] = pobjTrade["TROrderNumber"];
            larrFields[17] = Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == pobjTrade["TRUSID"]) ?? Store.NewRow(), "USLoginId");
            larrFields[19] = larrFields[32] = Field(pobjTrade, "TRUSBackOfficeId");
            larrFields[31] = pobjTrade["TRUSID"];
            larrFields[35] = Field(lobjContract, "InstrumentName");
            larrFields[36] = pobjTrade["TRSymbol"];
            larrFields[37] = Field(pobjTrade, "TRSeries");
            larrFields[38] = Field(lobjContract, "ExpiryDate");
            larrFields[39] = Field(lobjContract, "StrikePrice");
            larrFields[40] = Field(lobjContract, "OptionType");
            larrFields[41] = pobjTrade["TRBuySellIndicator"];
            larrFields[43] = Text(Number(pobjTrade["TRVolume"]) * Units(lobjContract) * Number(pobjTrade["TRPrice"]));
            larrFields[44] = Field(lobjContract, "LotSize");
            larrFields[45] = pobjTrade["TRTradeTime"];
            return string.Join("|", larrFields);
        }

        /// <summary>
        /// The net position lines (82) of the trade's user, client and contract, one a product
        /// (PositionRows), fields where the net position's live reader (ReCalculateValues and its
        /// column map) takes them: 3 exchange, 4 user id, 5 client, 6 market, 7 token, 8 and 47 the
        /// segment, 17 to 20 the intraday buy and sell quantities and values (22 and 24 the values
        /// too, where options read them), 21 to 24 those of a CNC row, 33 the booked P/L, values in
        /// 1/10000 of a rupee, 48 to 53 the contract, 54 the units a volume counts (Units: the
        /// live reader divides a non-derivative average by it), 58 the dealer (the login).
        /// </summary>
        IEnumerable<string> NetPositionMessages(Dictionary<string, string> pobjTrade)
        {
            Dictionary<string, string> lobjContract = Contract(pobjTrade["TRToken"], pobjTrade["TRSource"]) ?? Store.NewRow();
            foreach (Dictionary<string, string> lobjRow in PositionRows(pobjTrade["TRUSID"]).Where(r => r["CMP Identifier"] == pobjTrade["TRToken"] + "^" + pobjTrade["TRSource"] + "^" + pobjTrade["TRMarket"] && r["Client"] == Field(pobjTrade, "TRUSBackOfficeId")))
            {
                string[] larrFields = Enumerable.Repeat("", 76).ToArray();
                string[] larrFigures = { lobjRow["B. Qty"], Text(Number(lobjRow["B. Val"]) * 10000), lobjRow["S. Qty."], Text(Number(lobjRow["S. Val"]) * 10000) };
                for (int lintField = 17; lintField <= 24; lintField++) larrFields[lintField] = "0";
                larrFields[0] = "82";
                larrFields[3] = lobjRow["EXCH"];
                larrFields[4] = lobjRow["USERID"];
                larrFields[5] = lobjRow["Client"];
                larrFields[6] = lobjRow["MKT"];
                larrFields[7] = lobjRow["Token"];
                larrFields[8] = larrFields[47] = lobjRow["Unique Identifier"].Split('^')[3];
                Array.Copy(larrFigures, 0, larrFields, lobjRow["Intra/CNC Flag"] == "Y" ? 21 : 17, 4);
                if (lobjRow["Intra/CNC Flag"] != "Y") { larrFields[22] = larrFigures[1]; larrFields[24] = larrFigures[3]; }
                larrFields[33] = Text(Number(lobjRow["P/L"]) * 10000);
                larrFields[48] = Field(lobjContract, "InstrumentName");
                larrFields[49] = lobjRow["Symbol"];
                larrFields[50] = lobjRow["Series"];
                larrFields[51] = Field(lobjContract, "ExpiryDate");
                larrFields[52] = Field(lobjContract, "StrikePrice");
                larrFields[53] = Field(lobjContract, "OptionType");
                larrFields[54] = Text(Units(lobjContract));
                larrFields[58] = lobjRow["Dealer Id"];
                yield return string.Join("|", larrFields);
            }
        }

        /// <summary>
        /// A price in paise as the terminal's trade readers take it (currency, and commodities of
        /// exchanges 1 and 2, in 1/10000).
        /// </summary>
        static string Paise(string pstrPrice, string pstrMarket, string pstrSource)
        {
            bool lblnFourDecimals = pstrMarket == "4" || (pstrMarket == "3" && (pstrSource == "1" || pstrSource == "2"));
            return Math.Round(Number(pstrPrice) * (lblnFourDecimals ? 10000 : 100)).ToString("0");
        }

        /// <summary>The segment of a market's contract: 1 equity, 3 options, 2 futures.</summary>
        static string Segment(string pstrMarket, Dictionary<string, string> pobjContract)
        {
            return pstrMarket == "1" ? "1" : Field(pobjContract, "OptionType") == "CE" || Field(pobjContract, "OptionType") == "PE" ? "3" : "2";
        }

        /// <summary>
        /// A stored time (this server's clock, the exchange's time) in seconds, as the terminal reads
        /// an exchange's time fields: those of exchanges 1 and 7 from 1 Jan 1970 UTC (it adds 19800 s,
        /// the exchange's 5 h 30 min), every other exchange's from 1 Jan 1980 at the exchange's time.
        /// </summary>
        static string Seconds(string pstrTime, string pstrSource)
        {
            DateTime ldtTime = DateTime.ParseExact(pstrTime, "dd-MMM-yyyy HH:mm:ss", INVARIANT);
            TimeSpan ltsSince = pstrSource == "1" || pstrSource == "7" ? ldtTime.AddSeconds(-19800) - new DateTime(1970, 1, 1) : ldtTime - new DateTime(1980, 1, 1);
            return ((long)ltsSince.TotalSeconds).ToString();
        }

        /// <summary>A stored time as the local store's date columns are read (dd-MM-yyyy HH:mm:ss).</summary>
        static string StoreTime(string pstrTime)
        {
            return DateTime.ParseExact(pstrTime, "dd-MMM-yyyy HH:mm:ss", INVARIANT).ToString("dd-MM-yyyy HH:mm:ss", INVARIANT);
        }

        /// <summary>
        /// The user's trades after the TRID asked for (up to "ToTRID" when given), for the ZALRORO
        /// users' own trade store (Trade.PerformDeltaDownload): the header "0|message|count", then
        /// each trade as a message 51 record, its 54 values in the order of that store's columns
        /// (ZALRORO.Trade.TRADES), prices in paise as the trade stream's, times in seconds (Seconds).
        /// </summary>
        string DeltaTrades(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            long llngFrom = (long)Number(pobjParameters["TRID"]), llngTo = (long)Number(pobjParameters["ToTRID"]);
            List<string> lobjRecords = new List<string>();
            foreach (Dictionary<string, string> lobjTrade in mobjStore.Table("Trade").Where(t => t["TRUSID"] == pobjUser["USID"]).OrderBy(t => (long)Number(t["TRID"])))
            {
                long llngId = (long)Number(lobjTrade["TRID"]);
                if (llngId <= llngFrom || (llngTo > 0 && llngId > llngTo)) continue;
                Dictionary<string, string> lobjContract = Contract(lobjTrade["TRToken"], lobjTrade["TRSource"]) ?? new Dictionary<string, string>();
                string lstrLogin = Field(pobjUser, "USLoginId"), lstrTime = lobjTrade["TRTradeTime"];
                string lstrAt = StoreTime(lstrTime);
                string lstrPrice = Paise(lobjTrade["TRPrice"], lobjTrade["TRMarket"], lobjTrade["TRSource"]), lstrSymbol = lobjTrade["TRSymbol"];
                lobjRecords.Add(string.Join("|", "51", lobjTrade["TRID"], lobjTrade["TRSource"], lobjTrade["TRMarket"], Segment(lobjTrade["TRMarket"], lobjContract), "0", "0", lobjTrade["TRToken"], "", "",
                    Field(lobjContract, "InstrumentName"), lstrSymbol, Field(lobjTrade, "TRSeries"), "", "", "", "",
                    Seconds(lstrTime, lobjTrade["TRSource"]), lstrSymbol.Substring(0, Math.Min(2, lstrSymbol.Length)),
                    "2222", "0", lobjTrade["TRUSID"], Field(lobjTrade, "TRUSBackOfficeId"), lobjTrade["TRNumber"], lobjTrade["TRBuySellIndicator"], lobjTrade["TRVolume"], lstrPrice,
                    lobjTrade["TROrderNumber"], Field(pobjUser, "BrokerId"), "", lobjTrade["TRVolume"], "0", "0", "0", lobjTrade["TRVolume"], Seconds(lstrTime, lobjTrade["TRSource"]), "0", "", "", "",
                    lobjTrade["TRUSID"], lstrLogin, lstrAt, lobjTrade["TRUSID"], lstrLogin, lstrAt, "", "", "", "", "1", "", "", "", ""));
            }
            return "0|" + lobjRecords.Count + " trades|" + lobjRecords.Count + (lobjRecords.Count > 0 ? "~" + string.Join("~", lobjRecords) : "");
        }

        /// <summary>
        /// The user's orders after the OEID asked for (up to "ToOEID" when given), for the ZALRORO
        /// users' own order store (ZALRORO.Order.PerformDeltaDownload): the header "0|message|count",
        /// then each order as a record whose field n is the store's column n (ZALRORO.Order's
        /// OrderConstants), in its state now: status 1 pending (an entry confirmation, 2073), 2
        /// traded (2222), 3 cancelled (2075); prices in paise as the trades'.
        /// </summary>
        string DeltaOrders(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            long llngFrom = (long)Number(pobjParameters["OEID"]), llngTo = (long)Number(pobjParameters["ToOEID"]);
            List<string> lobjRecords = new List<string>();
            foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order").Where(o => o["OEUSID"] == pobjUser["USID"]).OrderBy(o => (long)Number(o["OEID"])))
            {
                long llngId = (long)Number(lobjOrder["OEID"]);
                if (llngId <= llngFrom || (llngTo > 0 && llngId > llngTo)) continue;
                Dictionary<string, string> lobjContract = Contract(lobjOrder["OEToken"], lobjOrder["OESource"]) ?? new Dictionary<string, string>();
                string[] larrFields = Enumerable.Repeat("", 80).ToArray();
                string lstrStatus = lobjOrder["OEStatus"] == PENDING ? "1" : lobjOrder["OEStatus"] == TRADED ? "2" : "3";
                larrFields[0] = "50";
                larrFields[1] = lobjOrder["OEID"];
                larrFields[2] = lobjOrder["OESource"];
                larrFields[3] = lobjOrder["OEMarket"];
                larrFields[4] = Segment(lobjOrder["OEMarket"], lobjContract);
                larrFields[7] = lobjOrder["OEToken"];
                larrFields[10] = Field(lobjContract, "InstrumentName");
                larrFields[11] = lobjOrder["OESymbol"];
                larrFields[12] = Field(lobjOrder, "OESeries");
                larrFields[16] = Seconds(lobjOrder["OELastModifiedDateTime"], lobjOrder["OESource"]);
                larrFields[17] = lobjOrder["OESymbol"].Substring(0, Math.Min(2, lobjOrder["OESymbol"].Length));
                larrFields[18] = lstrStatus == "1" ? "2073" : lstrStatus == "2" ? "2222" : "2075";
                larrFields[19] = "0";
                larrFields[20] = lobjOrder["OEUSID"];
                larrFields[21] = larrFields[69] = larrFields[72] = Field(pobjUser, "USLoginId");
                larrFields[22] = Field(lobjOrder, "OEUSBackOfficeId");
                larrFields[24] = lobjOrder["OEOrderNumber"];
                larrFields[25] = "1";
                larrFields[26] = lobjOrder["OEBuySellIndicator"];
                larrFields[27] = lobjOrder["OEVolume"];
                larrFields[28] = lobjOrder["OEVolumeRemaining"];
                larrFields[32] = Field(lobjOrder, "OEVolumeFilledToday");
                larrFields[33] = Paise(lobjOrder["OEPrice"], lobjOrder["OEMarket"], lobjOrder["OESource"]);
                larrFields[36] = Field(pobjUser, "BrokerId");
                larrFields[40] = Seconds(lobjOrder["OEEntryDateTime"], lobjOrder["OESource"]);
                larrFields[41] = larrFields[16];
                larrFields[54] = Field(lobjOrder, "OEProClientIndicator");
                larrFields[63] = lstrStatus;
                larrFields[68] = larrFields[71] = lobjOrder["OEUSID"];
                larrFields[70] = StoreTime(lobjOrder["OEEntryDateTime"]);
                larrFields[73] = StoreTime(lobjOrder["OELastModifiedDateTime"]);
                larrFields[78] = "1";
                lobjRecords.Add(string.Join("|", larrFields));
            }
            return "0|" + lobjRecords.Count + " orders|" + lobjRecords.Count + (lobjRecords.Count > 0 ? "~" + string.Join("~", lobjRecords) : "");
        }
    }
}
