// Stand-in for the exchanges' binary broadcast feed (not part of the product): sends, once a second,
// time, market picture, open interest and index packets of the server stand-in's contracts in the
// layouts that the parsers of 002/003/011/020 read (big-endian, prices in paise, market picture
// prices as deltas), with prices that move, to each segment's interface address and port of
// DirectController.exe.config.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Web.Script.Serialization;
using System.Xml;

namespace BroadcastSender
{
    public static class Program
    {
        static readonly Random mobjRandom = new Random();

        public static void Main(string[] args)
        {
            string lstrConfig = args.Length > 0 ? args[0] : "014_DirectController/src/bin/Debug/DirectController.exe.config";
            XmlDocument lobjConfig = new XmlDocument();
            lobjConfig.Load(lstrConfig);
            Dictionary<string, string> lobjSettings = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (XmlElement lobjAdd in lobjConfig.SelectNodes("configuration/appSettings/add"))
                lobjSettings[lobjAdd.GetAttribute("key")] = lobjAdd.GetAttribute("value");

            Dictionary<string, Dictionary<int, int[]>> lobjPrices = Contracts(args.Length > 1 ? Path.Combine(args[1], "state.json") : null);
            int lintIndex = 7250000, lintIndexHigh = 0, lintIndexLow = int.MaxValue;
            using (UdpClient lobjClient = new UdpClient())
            {
                while (true)
                {
                    lintIndex += mobjRandom.Next(-2000, 2001);
                    lintIndexHigh = Math.Max(lintIndexHigh, lintIndex); lintIndexLow = Math.Min(lintIndexLow, lintIndex);
                    foreach (KeyValuePair<string, Dictionary<int, int[]>> lobjSegment in lobjPrices)
                    {
                        string lstrHost = lobjSettings[lobjSegment.Key + "MultiCastInterfaceIP"];
                        int lintPort = int.Parse(lobjSettings[lobjSegment.Key + "MultiCastPort"]);
                        List<byte[]> lobjPackets = new List<byte[]> { Time() };
                        foreach (int lintCode in new List<int>(lobjSegment.Value.Keys))
                        {
                            int[] larrDay = lobjSegment.Value[lintCode];
                            int lintPrice = larrDay[0] = Math.Max(5, larrDay[0] + mobjRandom.Next(-50, 51) * 5);
                            if (larrDay[4] == 0) larrDay[4] = lintPrice;
                            larrDay[2] = Math.Max(larrDay[2], lintPrice); larrDay[3] = Math.Min(larrDay[3], lintPrice);
                            lobjPackets.Add(OpenInterest(lintCode, 1000 + lintPrice % 977));
                            lobjPackets.Add(MarketPicture(lintCode, larrDay));
                        }
                        if (lobjSegment.Key == "BSEEQ")
                            lobjPackets.Add(Index(lintIndex, lintIndexHigh, lintIndexLow));
                        foreach (byte[] larrPacket in lobjPackets)
                            lobjClient.Send(larrPacket, larrPacket.Length, lstrHost, lintPort);
                    }
                    Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " sent " + string.Join(", ", lobjPrices.Select(s => s.Key + ": " + s.Value.Count)));
                    System.Threading.Thread.Sleep(1000);
                }
            }
        }

        /// <summary>
        /// The contracts of the server's Contract table (state.json of its data folder when given,
        /// else its seed.json) that the exchange's feed carries (exchange 1), by the segment of their
        /// market: 1 equity, 2 derivatives, 3 commodities, 4 currency; each with its day in paise:
        /// last price, previous close (the last price where it has none), high and low so far, and
        /// open (the day's first price sent, 0 until then).
        /// </summary>
        static Dictionary<string, Dictionary<int, int[]>> Contracts(string pstrState)
        {
            string lstrFile = pstrState != null && File.Exists(pstrState) ? pstrState : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.json");
            Dictionary<string, object> lobjTables = (Dictionary<string, object>)new JavaScriptSerializer { MaxJsonLength = int.MaxValue }.DeserializeObject(File.ReadAllText(lstrFile));
            string[] larrSegments = { "", "BSEEQ", "ZALVITRODerivative", "ZALVITROCommodity", "ZALVITROCurrency" };
            Dictionary<string, Dictionary<int, int[]>> lobjPrices = new Dictionary<string, Dictionary<int, int[]>> { { "BSEEQ", new Dictionary<int, int[]>() } };
            foreach (Dictionary<string, object> lobjContract in ((IEnumerable)lobjTables["Contract"]).Cast<Dictionary<string, object>>())
            {
                int lintMarket;
                if (Convert.ToString(lobjContract["Exchange"]) != "1" || !int.TryParse(Convert.ToString(lobjContract["Market"]), out lintMarket) || lintMarket < 1 || lintMarket >= larrSegments.Length) continue;
                if (!lobjPrices.ContainsKey(larrSegments[lintMarket])) lobjPrices[larrSegments[lintMarket]] = new Dictionary<int, int[]>();
                Func<string, int> lobjPaise = n => lobjContract.ContainsKey(n) && Convert.ToString(lobjContract[n]) != "" ? (int)(decimal.Parse(Convert.ToString(lobjContract[n]), CultureInfo.InvariantCulture) * 100) : 0;
                int lintLast = lobjPaise("LastPrice"), lintClose = lobjPaise("ClosePrice");
                lobjPrices[larrSegments[lintMarket]][int.Parse(Convert.ToString(lobjContract["Token"]))] = new[] { lintLast, lintClose > 0 ? lintClose : lintLast, 0, int.MaxValue, 0 };
            }
            return lobjPrices;
        }

        /// <summary>
        /// Message type, two reserved longs, a reserved unsigned short and the time as four shorts.
        /// </summary>
        static BinaryWriter Header(MemoryStream pobjStream, int pintMessageType)
        {
            BinaryWriter lobjWriter = new BinaryWriter(pobjStream);
            DateTime ldtNow = DateTime.Now;
            Long(lobjWriter, pintMessageType); Long(lobjWriter, 0); Long(lobjWriter, 0); Short(lobjWriter, 0);
            Short(lobjWriter, ldtNow.Hour); Short(lobjWriter, ldtNow.Minute); Short(lobjWriter, ldtNow.Second); Short(lobjWriter, ldtNow.Millisecond);
            return lobjWriter;
        }

        static byte[] Time()
        {
            MemoryStream lobjStream = new MemoryStream();
            BinaryWriter lobjWriter = Header(lobjStream, 2001);
            Short(lobjWriter, 0); Short(lobjWriter, 0); Short(lobjWriter, 0);
            lobjWriter.Write(new byte[4]);
            return lobjStream.ToArray();
        }

        static byte[] MarketPicture(int pintCode, int[] parrDay)
        {
            int pintLTP = parrDay[0];
            MemoryStream lobjStream = new MemoryStream();
            BinaryWriter lobjWriter = Header(lobjStream, 2020);
            Short(lobjWriter, 0); Short(lobjWriter, 0); Short(lobjWriter, 1);
            DateTime ldtNow = DateTime.Now;
            Long(lobjWriter, pintCode); Long(lobjWriter, 1500 + ldtNow.Second); Long(lobjWriter, 250000 + ldtNow.Minute * 100); Long(lobjWriter, pintLTP / 100 * 250);
            lobjWriter.Write(new byte[] { (byte)'L', (byte)'+', (byte)' ', 0 });
            Short(lobjWriter, 0); Short(lobjWriter, 3);
            lobjWriter.Write(new byte[] { (byte)ldtNow.Hour, (byte)ldtNow.Minute, (byte)ldtNow.Second, 0, 0, 0, 0, 0 });
            Short(lobjWriter, 0); Short(lobjWriter, 5);
            byte[] larrTime = BitConverter.GetBytes((ldtNow.ToUniversalTime() - new DateTime(1970, 1, 1)).Ticks * 100);
            Array.Reverse(larrTime); lobjWriter.Write(larrTime);
            Long(lobjWriter, parrDay[1]); Long(lobjWriter, 100); Long(lobjWriter, pintLTP);
            // Open, previous close, high, low, reserved, equilibrium price as deltas from LTP; then
            // equilibrium, bid and offer quantities from the last quantity; circuits and average.
            foreach (int lintDelta in new[] { parrDay[4] - pintLTP, parrDay[1] - pintLTP, parrDay[2] - pintLTP, parrDay[3] - pintLTP, 0, 0, 0, 4900, 6900, -24000, 24000, -300 })
                if (lintDelta > short.MinValue && lintDelta < short.MaxValue) Short(lobjWriter, lintDelta);
                else { Short(lobjWriter, short.MaxValue); Long(lobjWriter, pintLTP + lintDelta); }
            for (int lintSide = 1; lintSide >= -1; lintSide -= 2)
                for (int i = 0; i < 5; i++)
                {
                    Short(lobjWriter, -5 * lintSide); Short(lobjWriter, 100);
                    Short(lobjWriter, i == 0 ? -97 : 1); Short(lobjWriter, 0);
                }
            return lobjStream.ToArray();
        }

        static byte[] OpenInterest(int pintCode, int pintQty)
        {
            MemoryStream lobjStream = new MemoryStream();
            BinaryWriter lobjWriter = Header(lobjStream, 1949);
            Short(lobjWriter, 0); Short(lobjWriter, 0); Short(lobjWriter, 1);
            Long(lobjWriter, pintCode); Long(lobjWriter, pintQty); Long(lobjWriter, pintQty * 25); Long(lobjWriter, pintQty % 50 - 25);
            lobjWriter.Write(new byte[4]); Long(lobjWriter, 0); Short(lobjWriter, 0); Short(lobjWriter, 0); lobjWriter.Write(new byte[4]);
            return lobjStream.ToArray();
        }

        static byte[] Index(int pintValue, int pintHigh, int pintLow)
        {
            MemoryStream lobjStream = new MemoryStream();
            BinaryWriter lobjWriter = Header(lobjStream, 2011);
            Short(lobjWriter, 0); Short(lobjWriter, 3); Short(lobjWriter, 1);
            Long(lobjWriter, 1); Long(lobjWriter, pintHigh); Long(lobjWriter, pintLow); Long(lobjWriter, 7240000); Long(lobjWriter, 7230000); Long(lobjWriter, pintValue);
            lobjWriter.Write(System.Text.Encoding.ASCII.GetBytes("SENSEX"));
            lobjWriter.Write(new byte[6]); Short(lobjWriter, 0); Short(lobjWriter, 0);
            return lobjStream.ToArray();
        }

        static void Long(BinaryWriter pobjWriter, int pintValue)
        {
            byte[] larrBytes = BitConverter.GetBytes(pintValue); Array.Reverse(larrBytes); pobjWriter.Write(larrBytes);
        }

        static void Short(BinaryWriter pobjWriter, int pintValue)
        {
            byte[] larrBytes = BitConverter.GetBytes((short)pintValue); Array.Reverse(larrBytes); pobjWriter.Write(larrBytes);
        }
    }
}
