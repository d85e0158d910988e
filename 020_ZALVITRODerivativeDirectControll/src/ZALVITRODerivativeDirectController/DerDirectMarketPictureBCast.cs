/*
 * Decodes one market picture broadcast packet into header fields on this object and one
 * SubStructure per instrument record, walking the buffer with a single running byte offset. Each
 * record reads its fixed-width fields first. It then reads a run of values through
 * GetDecompressedNativeShortLong, each decoded against a base value (LTP, LastTradeQty or the
 * previous depth level), and then buy and sell depth. A record is sent through the shared
 * controller's sendData only when the controller's DataCollection gives a non-empty common code
 * string. Open interest that DerOpenIntrestBCast cached under the same instrument code is copied
 * in before sending. Any exception ends the whole packet with a log line.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    /// <summary>
    /// ProcessMessage creates a new instance for each packet, so the header properties and
    /// objSubStructure set here describe only that packet.
    /// </summary>
    internal class DerDirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Reads strictly in wire order: every field moves pintCounter forward, so adding, removing
        /// or reordering a read shifts every later field. Any exception from a reader lands in the
        /// catch and drops the remaining records, while records already passed to sendData stay
        /// sent.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            int pintCounter = 0;
            try
            {
                // The message type is read again here although ProcessMessage already used it to
                // choose this decoder; here it is kept only as a header property.
                this.MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField2 = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // An unsigned short is skipped without being stored, so Hour is read from the
                // offset just after it.
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                this.Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Second = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Millisecond = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the record loop; zero or a negative value gives no records and
                // nothing is sent.
                this.NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // The variable is reused, but a fresh object is made for each record, so records
                // already handed to sendData are not overwritten by later ones.
                SubStructure pobjeRecords = null;

                for (int pintCntr = 0; pintCntr < NoOfRecs; pintCntr++)
                {

                    pobjeRecords = new SubStructure();
                    // Fixed-width fields come first in each record, and their order must match the
                    // wire layout exactly because the offset only moves forward.
                    pobjeRecords.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjeRecords.NoofTrades = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjeRecords.Volume = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjeRecords.Value = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjeRecords.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    pobjeRecords.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    pobjeRecords.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    pobjeRecords.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // LTP_MiliSecond is read as a 3-character string, and the offset moves by
                    // three CHAR sizes to match.
                    pobjeRecords.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, pintCounter, 3);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                    pobjeRecords.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, pintCounter, 2);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    pobjeRecords.ReservedField9 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    pobjeRecords.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    pobjeRecords.TimeStamp = DerBinaryFormatter.GetNativeLongLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    // The two characters read into ReservedField8 above are replaced by the
                    // nanosecond TimeStamp formatted as HH:mm:ss.ffffff; nothing is read here, so
                    // the offset does not change.
                    pobjeRecords.ReservedField8 = Global.ConvertNanoSecondsToDateTime(pobjeRecords.TimeStamp).ToString("HH:mm:ss.ffffff");

                    pobjeRecords.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    pobjeRecords.LastTradeQty = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    // LTP and LastTradeQty must be read before the compressed block, because every
                    // value below is decoded relative to one of them.
                    pobjeRecords.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    // From here on the offset is passed by ref, so the reader itself sets how far
                    // each value moves it. Price-like fields use LTP as their base.
                    pobjeRecords.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    // The equilibrium quantity and the two total quantities switch to LastTradeQty
                    // as their base.
                    pobjeRecords.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                    pobjeRecords.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                    pobjeRecords.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                    pobjeRecords.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    pobjeRecords.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);

                    // Depth entries are created for every announced level before any level is
                    // read, so levels left unread after an end marker stay as fresh PricePoint
                    // objects rather than null. BuyPricePoints and SellPricePoints need at least
                    // NoOfPricePoints slots, or this assignment throws and the packet is
                    // abandoned.
                    for (int i = 0; i < pobjeRecords.NoOfPricePoints; i++)
                    {
                        pobjeRecords.BuyPricePoints[i] = new PricePoint();
                        pobjeRecords.SellPricePoints[i] = new PricePoint();
                    }

                    // Buy depth: level 0 is decoded against LTP and LastTradeQty, and each later
                    // level against the same field of the level before it, so the levels must be
                    // decoded in order.
                    for (int i = 0; i < pobjeRecords.NoOfPricePoints; i++)
                    {
                        if (i == 0)
                        {
                            pobjeRecords.BuyPricePoints[i].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);
                            // A decoded rate of 32766 ends the buy side. The rate is reset to 0
                            // and the loop stops without reading that level's quantity, order
                            // count or filler, so the sell side starts at the very next offset.
                            if (pobjeRecords.BuyPricePoints[i].BestBidRate == 32766)
                            {
                                pobjeRecords.BuyPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            pobjeRecords.BuyPricePoints[i].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                            pobjeRecords.BuyPricePoints[i].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                            pobjeRecords.BuyPricePoints[i].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);
                        }
                        else
                        {
                            pobjeRecords.BuyPricePoints[i].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.BuyPricePoints[i - 1].BestBidRate);
                            if (pobjeRecords.BuyPricePoints[i].BestBidRate == 32766)
                            {
                                pobjeRecords.BuyPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            pobjeRecords.BuyPricePoints[i].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.BuyPricePoints[i - 1].TotalBidQty);

                            pobjeRecords.BuyPricePoints[i].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.BuyPricePoints[i - 1].NoOfBid);

                            pobjeRecords.BuyPricePoints[i].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.BuyPricePoints[i - 1].Filler1);
                        }
                    }

                    // Sell depth follows the buy side in the buffer and uses the same chaining;
                    // its rate is stored in BestBidRate and its quantities in TotalBidQty and
                    // NoOfBid.
                    for (int i = 0; i < pobjeRecords.NoOfPricePoints; i++)
                    {
                        if (i == 0)
                        {
                            pobjeRecords.SellPricePoints[i].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LTP);
                            // The sell side's end marker is -32766 rather than the buy side's
                            // 32766.
                            if (pobjeRecords.SellPricePoints[i].BestBidRate == -32766)
                            {
                                pobjeRecords.SellPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            pobjeRecords.SellPricePoints[i].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                            pobjeRecords.SellPricePoints[i].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);

                            pobjeRecords.SellPricePoints[i].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.LastTradeQty);
                        }
                        else
                        {
                            pobjeRecords.SellPricePoints[i].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.SellPricePoints[i - 1].BestBidRate);
                            if (pobjeRecords.SellPricePoints[i].BestBidRate == -32766)
                            {
                                pobjeRecords.SellPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            pobjeRecords.SellPricePoints[i].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.SellPricePoints[i - 1].TotalBidQty);

                            pobjeRecords.SellPricePoints[i].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.SellPricePoints[i - 1].NoOfBid);

                            pobjeRecords.SellPricePoints[i].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref pintCounter, pobjeRecords.SellPricePoints[i - 1].Filler1);
                        }
                    }

                    // The instrument code is mapped through the controller's DataCollection. A
                    // null or empty answer skips the open interest merge and the send for this
                    // record, and the loop moves on.
                    string lCommonData = GetCommonScriptCode(pobjeRecords.InstrumentCode);

                    if (!string.IsNullOrEmpty(lCommonData))
                    {
                        // Only a four-part answer fills the codes: "12^1^2^x" gives CommonCode 12,
                        // Source 1 and Market 2, and the fourth part is unused. Other part counts
                        // leave the codes at their defaults, but the record is still sent; a
                        // non-numeric part makes Convert.ToInt32 throw, which ends the packet.
                        string[] lstrArray = lCommonData.Split('^');

                        if (lstrArray.Length == 4)
                        {
                            pobjeRecords.CommonCode = Convert.ToInt32(lstrArray[0].ToString());
                            pobjeRecords.Source = Convert.ToInt32(lstrArray[1].ToString());
                            pobjeRecords.Market = Convert.ToInt32(lstrArray[2].ToString());
                        }

                        // Open interest comes from the cache that DerOpenIntrestBCast fills; if
                        // there is no entry for this instrument, the three values keep their
                        // defaults.
                        var lobjOIDetail = OIDataCollection.GetValueFromCollection(pobjeRecords.InstrumentCode);
                        if (lobjOIDetail != null)
                        {
                            pobjeRecords.OpenInterestQty = lobjOIDetail.OpenInterestQty;
                            pobjeRecords.OpenInterestValue = lobjOIDetail.OpenInterestValue;
                            pobjeRecords.OpenInterestChange = lobjOIDetail.OpenInterestChange;
                        }

                        // Time is built without zero padding, so Hour 9, Minute 5 and Second 7
                        // give "9:5:7". It uses the packet header time, not the record's
                        // TimeStamp.
                        pobjeRecords.Time = (Hour) + ":" + (Minute) + ":" + (Second);
                        // objSubStructure ends up holding the last record sent from this packet.
                        objSubStructure = pobjeRecords;
                        if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                        {
                            // sendData raises onMessageReceive on this thread, so the next record
                            // is decoded only after every handler returns.
                            ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(pobjeRecords, typeof(DerDirectMarketPictureBCast));
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Returns null when the shared controller has not been created. The GetDataCollection
        /// getter builds the collection when it is absent, so once the controller exists the lookup
        /// always runs.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            return null;
        }
    }
}
