/*
 * Decodes one market-picture broadcast packet into SubStructure records and pushes each record to
 * subscribers. MessageProcess moves a single byte offset through a fixed header and then through
 * NoOfRecs records. Each record starts with fixed-width fields. The rest is read with
 * GetDecompressedNativeShortLong, which advances the offset itself and is given a reference value:
 * the record's LTP or LastTradeQty, or the same field of the previous depth level. A finished
 * record gets its common scrip code through GetCommonScriptCode and the singleton controller's
 * DataCollection, plus open-interest data from OIDataCollection, and then goes out through the
 * controller's sendData. Any exception is logged and ends the whole packet.
 */
using System;
using System.Linq;
using System.Net.Sockets;
using ZALVITROCurrencyDirectController;
using DirectMessageController;


namespace ZALVITROCurrencyDirectController
{
    /// <summary>
    /// DirectMarketPictureBCast class provides for market by order price level wise broadcast
    /// </summary>

    class DirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Each read uses intpos and then adds that type's size from GetNativeDataTypeSize, so the
        /// order of reads is the wire layout. Inserting, removing or reordering one read shifts
        /// every later field. Records are sent one at a time, so records already sent stay sent if
        /// a later one fails to parse.
        /// </summary>
        public override void MessageProcess(Byte[] pobjBytes)
        {
            // Running read offset into pobjBytes, shared by every read below, including the ref
            // calls that advance it inside the helper.
            Int32 intpos = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                // An unsigned short sits here in the layout. It is stepped over without being
                // stored, so Hour is read from the position after it.
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // NoOfRecs drives the record loop; zero or a negative value yields no records and
                // nothing is sent.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                SubStructure objSubStructureTemp = null;
                for (Int32 iCnt = 0; iCnt < NoOfRecs; iCnt++)
                {
                    // A fresh SubStructure per record, so objects already handed to sendData are
                    // not overwritten by the next record.
                    objSubStructureTemp = new SubStructure();

                    // Modified sub-structure start here...
                    objSubStructureTemp.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructureTemp.NoofTrades = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructureTemp.Volume = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructureTemp.Value = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructureTemp.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.Trend = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructureTemp.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructureTemp.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructureTemp.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Three bytes are kept as a string, not a number, and the offset moves by
                    // three CHAR sizes to match.
                    objSubStructureTemp.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intpos, 3);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                    objSubStructureTemp.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intpos, 2);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    objSubStructureTemp.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    // Sets how many depth levels are allocated on each side and how many the buy
                    // and sell loops try to read.
                    objSubStructureTemp.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructureTemp.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    objSubStructureTemp.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructureTemp.LastTradeQty = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // LTP and LastTradeQty must be read before the compressed block, because the
                    // reads below use them as reference values.
                    objSubStructureTemp.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Modified sub-structure end here.
                    // Decompression logic begins here.

                    objSubStructureTemp.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    // Each compressed read takes intpos by ref and the helper advances it by
                    // however much it consumed, so the caller adds no size here. These calls must
                    // stay in this exact order.
                    objSubStructureTemp.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    // Quantity fields use LastTradeQty as their reference value instead of LTP.
                    objSubStructureTemp.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LastTradeQty);

                    objSubStructureTemp.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LastTradeQty);

                    objSubStructureTemp.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LastTradeQty);

                    // The circuit limits and the weighted average go back to LTP as the reference.
                    objSubStructureTemp.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    objSubStructureTemp.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                        ref intpos, objSubStructureTemp.LTP);

                    // Both sides' levels are allocated up front, so slots after an early
                    // terminator still hold fresh PricePoint objects. Indexing assumes
                    // BuyPricePoints and SellPricePoints have at least NoOfPricePoints slots. If
                    // they don't, the exception ends the rest of the packet.
                    for (Int32 intLoop = 0; intLoop < objSubStructureTemp.NoOfPricePoints; intLoop++)
                    {
                        objSubStructureTemp.BuyPricePoints[intLoop] = new PricePoint();
                        objSubStructureTemp.SellPricePoints[intLoop] = new PricePoint();
                    }

                    // -- 0 to 4 - Buy Side -- //
                    for (Int32 iLoop = 0; iLoop < objSubStructureTemp.NoOfPricePoints; iLoop++)
                    {
                        // First item slot ... alone is handled like this
                        if (iLoop == 0)
                        {
                            // Level 0 uses the record's LTP for the rate and LastTradeQty for
                            // quantity, count and filler. Deeper levels use the same field of the
                            // level before.
                            objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LTP);
                            // A decoded buy rate of 32766 ends the buy levels. It is stored as 0,
                            // and the loop stops before reading that level's quantity fields, so
                            // the sell side starts right after this rate.
                            if (objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate == 32766)
                            {
                                objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate = 0;
                                break;
                            }

                            objSubStructureTemp.BuyPricePoints[iLoop].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);

                            objSubStructureTemp.BuyPricePoints[iLoop].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);

                            objSubStructureTemp.BuyPricePoints[iLoop].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);
                        }
                        else
                        {

                            // Rest of the time we subtract the previous value from it
                            objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.BuyPricePoints[iLoop - 1].BestBidRate);
                            // Same terminator check for deeper levels. For example, with
                            // NoOfPricePoints 5 and the marker at level 2, levels 0 and 1 are
                            // filled, level 2 keeps rate 0, and levels 3 and 4 stay unread.
                            if (objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate == 32766)
                            {
                                objSubStructureTemp.BuyPricePoints[iLoop].BestBidRate = 0;
                                break;
                            }

                            // Every field of a deeper level is referenced to the previous level's
                            // same field, so level n cannot be decoded before level n-1.
                            objSubStructureTemp.BuyPricePoints[iLoop].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.BuyPricePoints[iLoop - 1].TotalBidQty);

                            objSubStructureTemp.BuyPricePoints[iLoop].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.BuyPricePoints[iLoop - 1].NoOfBid);

                            objSubStructureTemp.BuyPricePoints[iLoop].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.BuyPricePoints[iLoop - 1].Filler1);
                        }
                    }

                    // -- 5  to 9 - Sell Side -- //
                    for (Int32 iLoop = 0; iLoop < objSubStructureTemp.NoOfPricePoints; iLoop++)
                    {
                        // First item slot ... alone is handled like this
                        if (iLoop == 0)
                        {
                            // The sell side mirrors the buy side, storing its rate in BestBidRate
                            // and its quantities in the Bid-named fields of SellPricePoints.
                            objSubStructureTemp.SellPricePoints[iLoop].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LTP);
                            // The sell terminator is -32766 rather than 32766; a match is stored
                            // as 0 and ends the sell loop.
                            if (objSubStructureTemp.SellPricePoints[iLoop].BestBidRate == -32766)
                            {
                                objSubStructureTemp.SellPricePoints[iLoop].BestBidRate = 0;
                                break;
                            }

                            objSubStructureTemp.SellPricePoints[iLoop].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);

                            objSubStructureTemp.SellPricePoints[iLoop].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);

                            objSubStructureTemp.SellPricePoints[iLoop].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.LastTradeQty);
                        }
                        else
                        {

                            // Rest of the time we subtract the previous value from it
                            objSubStructureTemp.SellPricePoints[iLoop].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.SellPricePoints[iLoop - 1].BestBidRate);
                            if (objSubStructureTemp.SellPricePoints[iLoop].BestBidRate == -32766)
                            {
                                objSubStructureTemp.SellPricePoints[iLoop].BestBidRate = 0;
                                break;
                            }

                            objSubStructureTemp.SellPricePoints[iLoop].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.SellPricePoints[iLoop - 1].TotalBidQty);

                            objSubStructureTemp.SellPricePoints[iLoop].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.SellPricePoints[iLoop - 1].NoOfBid);

                            objSubStructureTemp.SellPricePoints[iLoop].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes,
                                ref intpos, objSubStructureTemp.SellPricePoints[iLoop - 1].Filler1);
                        }
                    }
                    // A null or empty result from the lookup means the record is not sent at all
                    // and objSubStructure is not updated.
                    string scrpCode = this.GetCommonScriptCode(objSubStructureTemp.InstrumentCode);
                    if (!string.IsNullOrEmpty(scrpCode))
                    {
                        // The mapped value is split on '^'. Only with exactly four parts are
                        // CommonCode, Source and Market set from the first three, and a
                        // non-numeric part throws and ends the packet. With any other part count
                        // the record is still sent without these fields.
                        string[] strScriptCode = scrpCode.Split('^');
                        if (strScriptCode.Length == 4)
                        {
                            objSubStructureTemp.CommonCode = Convert.ToInt32(strScriptCode[0]);
                            objSubStructureTemp.Source = Convert.ToInt32(strScriptCode[1]);
                            objSubStructureTemp.Market = Convert.ToInt32(strScriptCode[2]);
                        }
                        // Open-interest values are copied only when the collection has an entry
                        // for this instrument; otherwise those fields keep their defaults.
                        OIDetail objOI = DirectMessageController.OIDataCollection.GetValueFromCollection(objSubStructureTemp.InstrumentCode);
                        if (objOI != null)
                        {
                            objSubStructureTemp.OpenInterestQty = objOI.OpenInterestQty;
                            objSubStructureTemp.OpenInterestValue = objOI.OpenInterestValue;
                            objSubStructureTemp.OpenInterestChange = objOI.OpenInterestChange;
                        }
                        // Header time without padding or milliseconds: Hour 9, Minute 5, Second 3
                        // gives "9:5:3".
                        objSubStructureTemp.Time = Hour + ":" + Minute + ":" + Second;
                        // Only the last record sent from this packet stays in objSubStructure.
                        this.objSubStructure = objSubStructureTemp;
                        if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                        {
                            // sendData runs subscribers synchronously on this thread. An exception
                            // from one of them lands in the catch below and stops the remaining
                            // records.
                            ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructureTemp, typeof(DirectMarketPictureBCast));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are only logged, so the caller gets no sign that the packet was partly or
                // wholly dropped.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// GetCommonScriptCode method provides for to get common script code
        /// </summary>
        /// <param name="pintScriptCode">pintScriptCode input parameter accepts SCRIP CODE<seealso cref="long"/></param>
        /// <returns>returns COMMON SCRIP CODE<seealso cref="string"/></returns>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            // Returns null when the singleton does not exist yet, which MessageProcess treats as
            // "do not send". GetDataCollection builds the collection on first access.
            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null && ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
            {
                return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            else

                return null;
        }
    }
}
