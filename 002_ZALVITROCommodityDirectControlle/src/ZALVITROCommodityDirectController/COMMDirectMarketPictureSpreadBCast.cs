/*
 * Decodes a binary market-picture broadcast into one record per instrument and forwards each
 * resolved record to the shared controller. MessageProcess walks the byte array with a single
 * running offset. A fixed header carries the time fields and the record count. Each record starts
 * with an instrument code that is looked up through GetCommonScriptCode. Records whose code
 * resolves are fully decoded, given open-interest data and passed to sendData, while unresolved
 * records are read field by field only so the offset reaches the next record. Any exception ends
 * the rest of the message and is only logged.
 */
using System;
using DirectMessageController;
using System.Timers;
using DirectMessageController.Common;

namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Fills the inherited header fields and the SubStructure and PricePoint types from the byte
    /// layout below. The order of reads in MessageProcess is the wire order, so moving, adding or
    /// removing a read shifts every later field.
    /// </summary>
    class COMMDirectMarketPictureSpreadBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Reads pobjBytes from offset 0. Every fixed-size read is followed by adding that type's
        /// size to idx, while the decompress calls move idx themselves through ref; a new field
        /// must follow whichever of these two patterns its type uses.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // A failure anywhere lands in the catch below, such as reading past the end of the
            // array or a non-numeric part in the script code. Records already sent stay sent, and
            // the remaining records of this message are dropped.
            try
            {
                int idx = 0;
                // The header is three LONG values, then an unsigned short that is skipped, then
                // seven SHORT values ending with the record count.
                this.MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField2 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                // This unsigned short is not stored, but its size must still be added so Hour is
                // read from the right offset.
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                // Hour, Minute and Second are later joined into each record's Time text.
                this.Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Millisecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the record loop; zero or a negative value reads no records and
                // sends nothing.
                this.NoOfRecs = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // A new SubStructure is created for each record, so every record handed to
                // sendData is a separate object.
                DirectMarketPictureBCastBase.SubStructure objStructure = null;
                for (int intCnt = 0; intCnt < NoOfRecs; intCnt++)
                {
                    objStructure = new DirectMarketPictureBCastBase.SubStructure();

                    // The instrument code is a LONGLONG in this message and is the key for both
                    // the script-code lookup and the open-interest lookup.
                    objStructure.InstrumentCode = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    // A null or empty result selects the else branch, which only consumes the
                    // record. This includes the case where the controller or its data collection
                    // is missing.
                    string strScriptCode = GetCommonScriptCode(objStructure.InstrumentCode);
                    if (!string.IsNullOrEmpty(strScriptCode))
                    {
                        // The code must split on '^' into exactly five parts to be used. For
                        // example, '1001^3^4^7^2' gives CommonCode 1001, Source 3, Market 4 and
                        // DecimalLocator 2, and the fourth part is not read. With any other count
                        // these four fields keep their defaults, but the record is still decoded
                        // and sent.
                        string[] arrString = strScriptCode.Split('^');
                        if (arrString.Length == 5)
                        {
                            objStructure.CommonCode = Convert.ToInt32(arrString[0]);
                            objStructure.Source = Convert.ToInt32(arrString[1]);
                            objStructure.Market = Convert.ToInt32(arrString[2]);
                            objStructure.DecimalLocator = Convert.ToInt32(arrString[4]);
                            // Global.DecimalLocator is shared state overwritten by each record
                            // with a five-part code, so after the loop it holds the value from the
                            // last such record.
                            Global.DecimalLocator = objStructure.DecimalLocator;
                        }
                        // A fixed-size block of counts, flag characters, market type, session and
                        // last-trade time follows, each read followed by its size.
                        objStructure.NoofTrades = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.Volume = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.Value = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objStructure.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // LTP_Hour, LTP_Miniute and LTP_Second are one character each.
                        objStructure.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // LTP_MiliSecond is a three-character string, so three CHAR sizes are
                        // added.
                        objStructure.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, idx, 3);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        // These two characters are read only to advance idx, because
                        // ReservedField8 is overwritten from TimeStamp a few steps later.
                        objStructure.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, idx, 2);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objStructure.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // NoOfPricePoints bounds both depth loops below.
                        objStructure.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objStructure.TimeStamp = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // The converted TimeStamp, formatted as HH:mm:ss.ffffff, replaces the two
                        // characters read into ReservedField8.
                        objStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objStructure.TimeStamp).ToString("HH:mm:ss.ffffff");

                        // CloseRate, LastTradeQty and LTP are read as full LONG values.
                        // LastTradeQty and LTP must be read before the decompressed fields because
                        // they are passed as reference values.
                        objStructure.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.LastTradeQty = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        // Each decompressed field is read against a reference value and moves idx
                        // by ref. The price fields here use LTP, and their order must match the
                        // wire order.
                        objStructure.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        // The equilibrium quantity and the total bid and offer quantities use
                        // LastTradeQty as their reference instead of LTP.
                        objStructure.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                        // WeightedAverage comes after the circuit limits and also uses LTP as its
                        // reference.
                        objStructure.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                        // All five buy and five sell levels are created up front. Levels not
                        // reached by the depth loops, or skipped after a stop value, remain
                        // default PricePoint objects rather than null.
                        for (int intCounter = 0; intCounter < 5; intCounter++)
                        {
                            objStructure.BuyPricePoints[intCounter] = new DirectMarketPictureBCastBase.PricePoint();
                            objStructure.SellPricePoints[intCounter] = new DirectMarketPictureBCastBase.PricePoint();
                        }

                        // On the buy side, level 0 is decoded against LTP and LastTradeQty. Each
                        // later level is decoded against the same field of the level before it, so
                        // every level depends on all earlier levels being decoded correctly.
                        for (int intCounter = 0; intCounter < objStructure.NoOfPricePoints; intCounter++)
                        {
                            if (intCounter == 0)
                            {
                                objStructure.BuyPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                                // A decoded bid rate of 32766 ends the buy side: the rate is
                                // cleared to 0 and no quantities are read for that level. For
                                // example, with NoOfPricePoints 3, if level 1 decodes to 32766,
                                // level 0 keeps its values, level 1 has rate 0, level 2 stays
                                // default, and the sell side is read from the very next byte.
                                if (objStructure.BuyPricePoints[intCounter].BestBidRate == 32766)
                                {
                                    objStructure.BuyPricePoints[intCounter].BestBidRate = 0;
                                    break;
                                }
                                else
                                {
                                    // Quantity, order count and Filler1 of level 0 use
                                    // LastTradeQty as their reference.
                                    objStructure.BuyPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.BuyPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.BuyPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                // The rate of a later level uses the previous buy level's rate as
                                // its reference.
                                objStructure.BuyPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].BestBidRate);
                                if (objStructure.BuyPricePoints[intCounter].BestBidRate == 32766)
                                {
                                    objStructure.BuyPricePoints[intCounter].BestBidRate = 0;
                                    break;
                                }
                                else
                                {
                                    // Each quantity field of a later level is decoded against the
                                    // same field of the previous level.
                                    objStructure.BuyPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].TotalBidQty);
                                    objStructure.BuyPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].NoOfBid);
                                    objStructure.BuyPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].Filler1);
                                }
                            }
                        }
                        // The sell side follows the same scheme, using the BestBidRate,
                        // TotalBidQty and NoOfBid fields of SellPricePoints, but it stops on
                        // -32766 instead of 32766.
                        for (int intCounter = 0; intCounter < objStructure.NoOfPricePoints; intCounter++)
                        {
                            if (intCounter == 0)
                            {
                                objStructure.SellPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                                // A stop value on sell level 0 clears the rate and leaves all sell
                                // levels otherwise at their defaults.
                                if (objStructure.SellPricePoints[intCounter].BestBidRate == -32766)
                                {
                                    objStructure.SellPricePoints[intCounter].BestBidRate = 0;
                                    break;
                                }
                                else
                                {
                                    objStructure.SellPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.SellPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.SellPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                // A later sell level uses the previous sell level's values as its
                                // references.
                                objStructure.SellPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].BestBidRate);
                                if (objStructure.SellPricePoints[intCounter].BestBidRate == -32766)
                                {
                                    objStructure.SellPricePoints[intCounter].BestBidRate = 0;
                                    break;
                                }
                                else
                                {
                                    objStructure.SellPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].TotalBidQty);
                                    objStructure.SellPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].NoOfBid);
                                    objStructure.SellPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].Filler1);
                                }
                            }
                        }
                        // Open-interest figures come from OIDataCollection, keyed by instrument
                        // code. When there is no entry, the three open-interest fields keep their
                        // defaults.
                        DirectMessageController.OIDetail objOIDetail = DirectMessageController.OIDataCollection.GetValueFromCollection(objStructure.InstrumentCode);
                        if (objOIDetail != null)
                        {
                            objStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                            objStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                            objStructure.OpenInterestChange = objOIDetail.OpenInterestChange;
                        }
                        // Time is built from the header, not from the record's last-trade time,
                        // and is not zero-padded: Hour 9, Minute 5 and Second 7 give 9:5:7.
                        objStructure.Time = this.Hour + ":" + this.Minute + ":" + this.Second;
                        // objSubStructure keeps only the most recent resolved record of the
                        // message.
                        this.objSubStructure = objStructure;
                        // Without the shared controller instance the record is decoded but passed
                        // nowhere.
                        if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                        {
                            // sendData receives the record together with this class's type.
                            ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(objStructure, typeof(COMMDirectMarketPictureSpreadBCast));
                        }
                    }
                    else
                    {
                        // For an unresolved record, the same layout is read so idx reaches the
                        // next record's start. Nothing is sent, and neither objSubStructure nor
                        // Global.DecimalLocator is touched. Any change to the reads in the
                        // resolved branch must be matched here.
                        objStructure.NoofTrades = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.Volume = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.Value = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objStructure.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objStructure.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objStructure.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, idx, 3);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        objStructure.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, idx, 2);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objStructure.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objStructure.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // TimeStamp stays 0. The value read into the local Timestamp is not used
                        // further; it is read only to move idx.
                        objStructure.TimeStamp = 0;
                        Int64 Timestamp = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objStructure.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.LastTradeQty = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        objStructure.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                        idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                        // The decompressed fields are read in the same order with the same
                        // references, since each call decides how far idx moves.
                        objStructure.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                        objStructure.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                        objStructure.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                        objStructure.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                        // Depth levels are created and decoded as in the resolved branch, so the
                        // bytes each level takes are consumed the same way.
                        for (int intCounter = 0; intCounter < 5; intCounter++)
                        {
                            objStructure.BuyPricePoints[intCounter] = new DirectMarketPictureBCastBase.PricePoint();
                            objStructure.SellPricePoints[intCounter] = new DirectMarketPictureBCastBase.PricePoint();
                        }

                        for (int intCounter = 0; intCounter < objStructure.NoOfPricePoints; intCounter++)
                        {
                            if (intCounter == 0)
                            {
                                objStructure.BuyPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);
                                // Here a stop value ends the side without clearing the rate, so
                                // the stop value stays in that level of the discarded record.
                                if (objStructure.BuyPricePoints[intCounter].BestBidRate == 32766)
                                {
                                    break;
                                }
                                else
                                {
                                    objStructure.BuyPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.BuyPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.BuyPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                objStructure.BuyPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].BestBidRate);
                                if (objStructure.BuyPricePoints[intCounter].BestBidRate == 32766)
                                {
                                    break;
                                }
                                else
                                {
                                    objStructure.BuyPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].TotalBidQty);
                                    objStructure.BuyPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].NoOfBid);
                                    objStructure.BuyPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.BuyPricePoints[intCounter - 1].Filler1);
                                }
                            }
                        }
                        for (int intCounter = 0; intCounter < objStructure.NoOfPricePoints; intCounter++)
                        {
                            if (intCounter == 0)
                            {
                                objStructure.SellPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LTP);

                                if (objStructure.SellPricePoints[intCounter].BestBidRate == -32766)
                                {
                                    break;
                                }
                                else
                                {
                                    objStructure.SellPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.SellPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                    objStructure.SellPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                objStructure.SellPricePoints[intCounter].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].BestBidRate);
                                if (objStructure.SellPricePoints[intCounter].BestBidRate == -32766)
                                {
                                    break;
                                }
                                else
                                {
                                    objStructure.SellPricePoints[intCounter].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].TotalBidQty);
                                    objStructure.SellPricePoints[intCounter].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].NoOfBid);
                                    objStructure.SellPricePoints[intCounter].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref idx, objStructure.SellPricePoints[intCounter - 1].Filler1);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only the exception message is written to the log, and the exception does not
                // reach the caller.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Maps an instrument code to a '^'-separated script code through the shared controller's
        /// data collection. It returns null when the controller or its collection is not set, which
        /// MessageProcess treats like an unknown instrument.
        /// </summary>
        private string GetCommonScriptCode(Int64 pintScriptCode)
        {
            if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null && ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection != null)
            {
                return ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }
}
