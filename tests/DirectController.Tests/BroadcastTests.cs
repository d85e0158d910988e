/*
 * Builds exchange broadcast packets by hand and feeds them to the message processors of the
 * equity, currency, derivative and commodity controllers, then checks the decoded records and the
 * '|'-joined lines that the beans make from them. Where an event is expected, a list is subscribed
 * through Received before processing; open interest is read back from OIDataCollection instead.
 * The last two tests enqueue terminal requests on a MessageHandler, which works in the background,
 * so they poll the target collection before asserting.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Threading;
using DirectMessageController;
using Xunit;

namespace DirectController.Tests
{
    public class BroadcastTests
    {
        /// <summary>
        /// A packet as the exchange sends it: big-endian, the header of type, two reserved longs, a
        /// reserved unsigned short, the time as four shorts, two reserved shorts and the count.
        /// </summary>
        class Packet
        {
            readonly MemoryStream mobjStream = new MemoryStream();
            public Packet(int pintType, short pintRecords)
            {
                // Writes the 28-byte header of three longs and eight shorts; 9, 15, 30 and 0 are
                // the time, which the currency test expects back as 9:15:30.0, and pintRecords
                // goes last.
                Long(pintType).Long(0).Long(0).Short(0).Short(9).Short(15).Short(30).Short(0).Short(0).Short(0).Short(pintRecords);
            }
            public Packet Long(int pintValue) { return Write(BitConverter.GetBytes(pintValue)); }
            /// <summary>
            /// The int is cast to short, so -1000 goes out as FC 18 after reversal.
            /// </summary>
            public Packet Short(int pintValue) { return Write(BitConverter.GetBytes((short)pintValue)); }
            public Packet Text(string pstrValue) { byte[] larr = System.Text.Encoding.ASCII.GetBytes(pstrValue); mobjStream.Write(larr, 0, larr.Length); return this; }
            /// <summary>
            /// Reversing assumes that BitConverter gives little-endian bytes on the test host;
            /// Long(2020) then writes 00 00 07 E4.
            /// </summary>
            Packet Write(byte[] parrBytes) { Array.Reverse(parrBytes); mobjStream.Write(parrBytes, 0, parrBytes.Length); return this; }
            public byte[] Bytes { get { return mobjStream.ToArray(); } }
        }

        /// <summary>
        /// Runs the hook with a handler that appends to the returned list, so records raised by
        /// MessageProcess show up in it; the tests read the list straight after processing, with no
        /// wait.
        /// </summary>
        static List<MyEventArgs> Received(Action<Action<MyEventArgs>> pobjHook)
        {
            List<MyEventArgs> lobjReceived = new List<MyEventArgs>();
            pobjHook(a => lobjReceived.Add(a));
            return lobjReceived;
        }

        [Fact]
        public void EquityMarketPictureDecodesPaiseDeltasAndDepthIntoTheWatchLine()
        {
            var lobjController = ZALVITRODirectController.ZALVITRODirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 1);
            // Registers the instrument with a common code whose first part, 11, is what CommonCode
            // and watch field 4 are expected to carry.
            lobjController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage("K1", 500325, "11^1^1^500325");
            var lobjReceived = Received(h => lobjController.onMessageReceive += new ZALVITRODirectController.ZALVITRODirectController.MyEventDelegate(h));
            // The rate 245075 paise is the base here: the delta -1000 gives OpenRate 244075, the
            // delta 32767 is followed by the full long 250000 that is asserted as HighRate, and
            // the depth deltas -5 and 5 give the best rates 245070 and 245080.
            Packet lobjPacket = new Packet(2020, 1).Long(500325).Long(12).Long(3000).Long(735000).Text("L+ \0").Short(0).Short(3)
                .Text("\x09\x0F\x1E\0\0\0\0\0").Short(0).Short(1).Long(0).Long(0).Long(245000).Long(100).Long(245075)
                .Short(-1000).Short(-1500).Short(32767).Long(250000).Short(-1200).Short(0).Short(0).Short(0).Short(4900).Short(6900).Short(0).Short(0).Short(-300)
                .Short(-5).Short(100).Short(-97).Short(0).Short(5).Short(200).Short(-96).Short(0);

            new ZALVITRODirectController.DirectMarketPictureBCast().MessageProcess(lobjPacket.Bytes);

            // More than one record may be raised on the event, so the market picture is picked by
            // its type name.
            var lobjRecord = (DirectMarketPictureBCastBase.SubStructure)lobjReceived.Find(a => a.objMessageType.Name == "DirectMarketPictureBCast").objMessage;
            Assert.Equal(500325, lobjRecord.InstrumentCode);
            Assert.Equal(244075, lobjRecord.OpenRate);
            Assert.Equal(250000, lobjRecord.HighRate);
            Assert.Equal(245070, lobjRecord.BuyPricePoints[0].BestBidRate);
            Assert.Equal(245080, lobjRecord.SellPricePoints[0].BestBidRate);
            Assert.Equal(11, lobjRecord.CommonCode);
            MarketWatchMessageBean lobjBean = new MarketWatchMessageBean();
            lobjBean.FillMessage(lobjRecord, typeof(ZALVITRODirectController.DirectMarketPictureBCast));
            string[] larrFields = lobjBean.GetMessage().Split('|');
            // Rates go out in rupees with two places, so 245075 paise reads 2450.75 in field 8.
            Assert.Equal(36, larrFields.Length);
            Assert.Equal(new[] { "61", "1", "1", "11", "500325", "2450.75", "+", "0.75" }, new[] { larrFields[0], larrFields[2], larrFields[3], larrFields[4], larrFields[6], larrFields[8], larrFields[9], larrFields[10] });
            // The depth line keeps the watch line's head and summary, then buy levels from 15 and sell levels from 30.
            MarketPictureMessageBean lobjDepth = new MarketPictureMessageBean();
            lobjDepth.FillMessage(lobjRecord, typeof(ZALVITRODirectController.DirectMarketPictureBCast));
            larrFields = lobjDepth.GetMessage().Split('|');
            // The same rupee form holds here: 2450.70 and 2450.80 are the best buy and sell rates,
            // and 2440.75 is the open rate 244075.
            Assert.Equal(new[] { "60", "2450.75", "2450.70", "2450.80", "2440.75" }, new[] { larrFields[0], larrFields[8], larrFields[16], larrFields[31], larrFields[47] });
        }

        [Fact]
        public void CurrencyReferenceRateIsReadInFourPlaces()
        {
            var lobjController = ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 3);
            var lobjReceived = Received(h => lobjController.onMessageReceive += new ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.MyEventDelegate(h));
            // Read in four places, 831234 gives 83.1234, and the date text after the zero byte is
            // carried through as sent.
            Packet lobjPacket = new Packet(2022, 1).Long(1).Long(831234).Short(0).Short(0).Text("\0").Text("14-Dec-2026");

            new ZALVITROCurrencyDirectController.RBIReferenceRateBCast().MessageProcess(lobjPacket.Bytes);

            RBIReferenceRateBean lobjBean = new RBIReferenceRateBean();
            lobjBean.FillMessage(lobjReceived[0].objMessage, lobjReceived[0].objMessageType);
            Assert.Equal("64|9:15:30.0|1|83.1234|14-Dec-2026", lobjBean.GetMessage());
        }

        [Fact]
        public void DerivativeOpenInterestIsKeptForTheInstrument()
        {
            ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 3);
            Packet lobjPacket = new Packet(1949, 1).Long(880001).Long(1500).Long(375000).Long(-25).Text("\0\0\0\0").Long(0).Short(0).Short(0).Text("\0\0\0\0");

            new ZALVITRODerivativeDirectController.DerOpenIntrestBCast().MessageProcess(lobjPacket.Bytes);

            // Open interest is read from the static OIDataCollection by instrument code, so this
            // test subscribes to no event.
            OIDetail lobjDetail = OIDataCollection.GetValueFromCollection(880001);
            Assert.Equal(new[] { 1500, 375000, -25 }, new[] { lobjDetail.OpenInterestQty, lobjDetail.OpenInterestValue, lobjDetail.OpenInterestChange });
        }

        [Fact]
        public void CommodityClosePriceIsReadWithItsTradedFlag()
        {
            var lobjController = ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 3);
            var lobjReceived = Received(h => lobjController.onMessageReceive += new ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.MyEventDelegate(h));
            // The record is a four-byte code, a four-byte price and four bytes whose second, 'Y',
            // is the traded flag.
            Packet lobjPacket = new Packet(2014, 1).Long(7001).Long(5612300).Text("\0Y\0\0");

            new ZALVITROCommodityDirectController.NFCast.CommodityOpenClosePriceBCast().MessageProcess(lobjPacket.Bytes);

            var lobjPrice = (OpenClosePriceBCastBase.SubStructure)lobjReceived[0].objMessage;
            // Assert.Equal on object arrays compares boxed values, so InstrumentCode must be a
            // long, Price an int and Traded a char for this to pass.
            Assert.Equal(new object[] { 7001L, 5612300, 'Y' }, new object[] { lobjPrice.InstrumentCode, lobjPrice.Price, lobjPrice.Traded });
        }

        [Fact]
        public void MessageHandlerRoutesEachItemToItsSegmentAndClient()
        {
            // The asserts read the collections of these modMain controllers, so both are set
            // before the handler is created.
            modMain.gobjZALVITRODirectController = ZALVITRODirectController.ZALVITRODirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 1);
            modMain.gobjZALVITRODerivativeDirectController = ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 3);
            MessageHandler lobjHandler = new MessageHandler();

            // The two '~'-separated items differ in their third part, 1 and 2; the asserts expect
            // the first under equity for client K9 and the second only under derivative.
            lobjHandler.Enqueue("OPENMBP|U9|K9|21^1^1^600001~22^1^2^600002~");
            DataCollection lobjEquity = modMain.gobjZALVITRODirectController.GetDataCollection;
            DataCollection lobjDerivative = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection;
            // Polls up to 50 times at 20 ms, about a second in all; the asserts run even if the
            // wait runs out.
            for (int i = 0; i < 50 && lobjDerivative.GetClientCollectionForMarketByPrice60(600002).Count == 0; i++)
                Thread.Sleep(20);
            lobjHandler.mblnStopMessageProcessing = true;

            Assert.Equal(new[] { "K9" }, lobjEquity.GetClientCollectionForMarketByPrice60(600001));
            Assert.Empty(lobjEquity.GetClientCollectionForMarketByPrice60(600002));
            Assert.Equal("22^1^2^600002", lobjDerivative.GetCommonScriptCodeWithoutTask(600002));
        }

        [Fact]
        public void MessageHandlerDropsAClosedCommodityWatchItem()
        {
            modMain.gobjZALVITROCommodityDirectController = ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.GetInstance(IPAddress.Loopback, IPAddress.Loopback, 0, 3);
            DataCollection lobjCommodity = modMain.gobjZALVITROCommodityDirectController.GetDataCollection;
            MessageHandler lobjHandler = new MessageHandler();

            // A commodity item carries the decimal locator as a fifth part, as the terminal sends it.
            lobjHandler.Enqueue("OPEN|U8|K8|5|31^1^3^7002^2~");
            lobjHandler.Enqueue("CLOSE|U8|K8|5|31^1^3^7002^2~");
            lobjHandler.Enqueue("OPEN|U8|K8|5|32^1^3^7003^2~");
            // The wait is on 7003, the last item enqueued; the empty result for 7002 then rests on
            // the CLOSE having been handled before it.
            for (int i = 0; i < 50 && lobjCommodity.GetClientCollectionForMarketWatch61(7003).Count == 0; i++)
                Thread.Sleep(20);
            lobjHandler.mblnStopMessageProcessing = true;

            Assert.Equal(new[] { "K8" }, lobjCommodity.GetClientCollectionForMarketWatch61(7003));
            Assert.Empty(lobjCommodity.GetClientCollectionForMarketWatch61(7002));
        }
    }
}
