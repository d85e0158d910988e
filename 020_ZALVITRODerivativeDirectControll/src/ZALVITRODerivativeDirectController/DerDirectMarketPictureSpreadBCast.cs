/*
 * Parses one spread market-picture broadcast from a byte buffer. It fills the inherited header
 * fields, then decodes each record into a SubStructure with trade totals, compressed rates, and up
 * to five buy and five sell price levels. Every field is read through DerBinaryFormatter with a
 * single running offset, so reads must follow the exact wire order. For each record the instrument
 * code is looked up through the controller's data collection. When that lookup gives a non-empty
 * string, the record is fully decoded, merged with open-interest data and passed to the
 * controller's sendData. Otherwise the same bytes are read only to keep the offset aligned, and
 * nothing is sent.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    /// <summary>
    /// Overrides the base message handler. The header fields and objSubStructure it fills are
    /// declared in the DirectMarketPictureBCastBase hierarchy, not in this class.
    /// </summary>
    class DerDirectMarketPictureSpreadBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// pobjBytes must start at the message type. The formatter reverses bytes inside pobjBytes,
        /// so a buffer is parsed only once.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Running read offset. Each field read is followed by adding that field's width to it,
            // except the compressed reads, which advance it themselves.
            int lintStartIndex = 0;
            try
            {
                // The header opens with the message type and two reserved longs, 12 bytes in all.
                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField2 = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                // The unsigned short between ReservedField2 and Hour is never read, but its two
                // bytes must still be stepped over to reach Hour.
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                // Hour, minute, second and millisecond of the broadcast follow, 2 bytes each, then
                // two reserved shorts.
                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Millisecond = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Number of records that follow. The first record starts at offset 28: three
                // longs, the skipped unsigned short, six shorts and this count. A count of zero or
                // less means nothing is decoded or sent.
                NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // One variable is reused, but a new SubStructure is created for each record, so
                // records already sent are not overwritten by later ones.
                DirectMarketPictureBCastBase.SubStructure objSubStructure = null;

                for (int counter = 0; counter < NoOfRecs; counter++)
                {
                    objSubStructure = new DirectMarketPictureBCastBase.SubStructure();

                    // The 8-byte instrument code is read first because its lookup result decides
                    // which branch decodes the rest of the record.
                    objSubStructure.InstrumentCode = Convert.ToInt64(DerBinaryFormatter.GetNativeLongLong(pobjBytes, lintStartIndex));
                    lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    // Null when the controller or its collection is not set; otherwise whatever
                    // the collection returns for this code.
                    string Script = GetCommonScriptCode(objSubStructure.InstrumentCode);
                    if (!string.IsNullOrEmpty(Script))
                    {
                        // The lookup string is caret-separated. Only a string with exactly four
                        // parts has its first three parsed as common code, source and market.
                        // Other part counts leave those fields unset, but the record is still
                        // decoded and sent. A part that is not a number throws and ends the whole
                        // message.
                        string[] FinalScript = Script.Split('^');
                        if (FinalScript.Length == 4)
                        {
                            objSubStructure.CommonCode = Convert.ToInt32(FinalScript[0].ToString());
                            objSubStructure.Source = Convert.ToInt32(FinalScript[1].ToString());
                            objSubStructure.Market = Convert.ToInt32(FinalScript[2].ToString());
                        }
                        // The rest of the record follows in fixed wire order, and each read
                        // advances lintStartIndex by its field size.
                        objSubStructure.NoofTrades = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.Volume = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.Value = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        // Single-byte flags and the LTP hour, minute and second are read as chars,
                        // each moving the offset by 1.
                        objSubStructure.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        // LTP milliseconds is a 3-byte text field with control bytes dropped. The
                        // offset moves by 3 however many characters remain.
                        objSubStructure.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, lintStartIndex, 3);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                        // ReservedField8 is read here only to keep the offset in step; it is
                        // overwritten below with the formatted timestamp.
                        objSubStructure.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, lintStartIndex, 2);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                        objSubStructure.ReservedField9 = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        // Number of price levels to decode on each side. The level loops below can
                        // also stop early at an end marker.
                        objSubStructure.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.TimeStamp = DerBinaryFormatter.GetNativeLongLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                        // Replaces ReservedField8 with TimeStamp passed through
                        // Global.ConvertNanoSecondsToDateTime and formatted as hours, minutes,
                        // seconds and six fractional digits, for example 09:15:00.123456.
                        objSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");
                        // CloseRate, LastTradeQty and LTP are full 4-byte values. LTP and
                        // LastTradeQty then serve as bases for the compressed fields that follow.
                        objSubStructure.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.LastTradeQty = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        // The fixed part of the record up to here is 60 bytes. Each compressed
                        // field is a 2-byte delta from its base or an escaped full long, and the
                        // call advances lintStartIndex itself, so no size is added after it. Rates
                        // use LTP as base: LTP 10000 and a delta of 25 give an open rate of 10025.
                        objSubStructure.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        // The equilibrium quantity and total bid and offer quantities use
                        // LastTradeQty as base instead of LTP.
                        objSubStructure.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        objSubStructure.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        objSubStructure.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        // Circuit limits and weighted average go back to LTP as their base.
                        objSubStructure.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);                        

                        // All five slots on each side are created before decoding. Levels beyond
                        // NoOfPricePoints or after an early stop therefore stay as empty
                        // PricePoint objects rather than null.
                        for (int lintCounter = 0; lintCounter < 5; lintCounter++)
                        {
                            objSubStructure.BuyPricePoints[lintCounter] = new DirectMarketPictureBCastBase.PricePoint();
                            objSubStructure.SellPricePoints[lintCounter] = new DirectMarketPictureBCastBase.PricePoint();
                        }
                        // For buy levels, the first level uses LTP and LastTradeQty as bases, and
                        // each later level uses the same field of the level before it. Levels must
                        // therefore be decoded in order.
                        for (int lintCounter = 0; lintCounter < objSubStructure.NoOfPricePoints; lintCounter++)
                        {
                            if (lintCounter == 0)
                            {
                                // For example, with LTP 10000 a delta of -10 gives a best bid of
                                // 9990, and a next-level delta of -5 then gives 9985.
                                objSubStructure.BuyPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LTP);
                                // A returned 32766 marks the end of the buy side. No quantity,
                                // count or filler fields follow for that level, so none are read.
                                if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate != 32766)
                                {
                                    objSubStructure.BuyPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                    objSubStructure.BuyPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                    objSubStructure.BuyPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                }
                            }
                            else
                            {

                                // Each level chains on the previous level's decoded values, so an
                                // escaped full long at one level becomes the base for the next.
                                objSubStructure.BuyPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].BestBidRate);
                                if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate != 32766)
                                {
                                    objSubStructure.BuyPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].TotalBidQty);
                                    objSubStructure.BuyPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].NoOfBid);
                                    objSubStructure.BuyPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].Filler1);
                                }
                            }

                            // The end marker is cleared to 0 and the loop stops. The remaining buy
                            // levels stay empty, and the offset is left at the start of the sell
                            // side.
                            if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate == 32766)
                            {
                                objSubStructure.BuyPricePoints[lintCounter].BestBidRate = 0;
                                break;
                            }
                        }

                        // Sell levels are decoded the same way, but their end marker is -32766.
                        // They reuse PricePoint's BestBidRate, TotalBidQty and NoOfBid fields for
                        // the offer side.
                        for (int lintCounter = 0; lintCounter < objSubStructure.NoOfPricePoints; lintCounter++)
                        {
                            if (lintCounter == 0)
                            {
                                objSubStructure.SellPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.LTP);
                                if (objSubStructure.SellPricePoints[lintCounter].BestBidRate != -32766)
                                {
                                    objSubStructure.SellPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                    objSubStructure.SellPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.
                                        GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                    objSubStructure.SellPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                // As on the buy side, later sell levels chain on the previous sell
                                // level's decoded values.
                                objSubStructure.SellPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                    objSubStructure.SellPricePoints[lintCounter - 1].BestBidRate);
                                if (objSubStructure.SellPricePoints[lintCounter].BestBidRate != -32766)
                                {
                                    objSubStructure.SellPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].TotalBidQty);
                                    objSubStructure.SellPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.
                                        GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].NoOfBid);
                                    objSubStructure.SellPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].Filler1);
                                }
                            }

                            // Clears the sell end marker to 0 and stops reading sell levels.
                            if (objSubStructure.SellPricePoints[lintCounter].BestBidRate == -32766)
                            {
                                objSubStructure.SellPricePoints[lintCounter].BestBidRate = 0;
                                break;
                            }
                        }
                        // Open-interest figures come from OIDataCollection, not from the message.
                        // When no entry exists for the instrument, they keep the values they were
                        // constructed with.
                        DirectMessageController.OIDetail objOIDetail = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                        if (objOIDetail != null)
                        {
                            objSubStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                            objSubStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                            objSubStructure.OpenInterestChange = objOIDetail.OpenInterestChange;
                        }
                        // Built from the header's hour, minute and second with no zero padding, so
                        // 9, 5 and 3 give 9:5:3.
                        objSubStructure.Time = Hour + ":" + Minute + ":" + Second;
                        // Stores the record on the instance before sending it. With several
                        // records, only the last one sent remains there.
                        this.objSubStructure = objSubStructure;
                        // The record is sent only when the controller instance exists, together
                        // with this class's type.
                        if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                            ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(objSubStructure, typeof(DerDirectMarketPictureSpreadBCast));
                    }
                    else
                    {
                        // This branch runs when the lookup gives no string. The record is still
                        // read field by field so that lintStartIndex reaches the next record, but
                        // it is neither stored on the instance nor sent.
                        objSubStructure.NoofTrades = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.Volume = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.Value = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.TradeValueFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.Trend = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.SixLakhFlag = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.MarketType = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.SessionNo = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.LTP_Hour = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.LTP_Miniute = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.LTP_Second = DerBinaryFormatter.GetNativeChar(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");
                        objSubStructure.LTP_MiliSecond = DerBinaryFormatter.GetNativeString(pobjBytes, lintStartIndex, 3);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                        objSubStructure.ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, lintStartIndex, 2);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                        objSubStructure.ReservedField9 = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        objSubStructure.NoOfPricePoints = DerBinaryFormatter.GetNativeShort(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");
                        // TimeStamp is set to 0 and the wire timestamp is read but its value is
                        // discarded; only the offset step below matters. ReservedField8 keeps the
                        // raw 2-byte text instead of a formatted time.
                        objSubStructure.TimeStamp = 0;
                        DerBinaryFormatter.GetNativeLongLong(pobjBytes, lintStartIndex);

                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                        objSubStructure.CloseRate = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.LastTradeQty = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        objSubStructure.LTP = DerBinaryFormatter.GetNativeLong(pobjBytes, lintStartIndex);
                        lintStartIndex += DerBinaryFormatter.GetNativeDataTypeSize("LONG");
                        // Same compressed decoding and bases as in the sent branch, so the offset
                        // advances by the same amount.
                        objSubStructure.OpenRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.PreviousCloseRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.HighRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.LowRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.ReservedField6 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Price = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.Indicative_Equilbrium_Qty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        objSubStructure.TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        objSubStructure.TotalOfferQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LastTradeQty);
                        objSubStructure.LowerCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.UpperCircuitLimit = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);
                        objSubStructure.WeightedAverage = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex, objSubStructure.LTP);

                        for (int lintCounter = 0; lintCounter < 5; lintCounter++)
                        {
                            objSubStructure.BuyPricePoints[lintCounter] = new DirectMarketPictureBCastBase.PricePoint();
                            objSubStructure.SellPricePoints[lintCounter] = new DirectMarketPictureBCastBase.PricePoint();
                        }
                        // Buy levels are decoded as above, but here the 32766 end marker is left
                        // in BestBidRate rather than cleared.
                        for (int lintCounter = 0; lintCounter < objSubStructure.NoOfPricePoints; lintCounter++)
                        {
                            if (lintCounter == 0)
                            {
                                objSubStructure.BuyPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LTP);
                                if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate != 32766)
                                {
                                    objSubStructure.BuyPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                    objSubStructure.BuyPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                    objSubStructure.BuyPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.LastTradeQty);
                                }
                            }
                            else
                            {

                                objSubStructure.BuyPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].BestBidRate);
                                if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate != 32766)
                                {
                                    objSubStructure.BuyPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].TotalBidQty);
                                    objSubStructure.BuyPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].NoOfBid);
                                    objSubStructure.BuyPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                            objSubStructure.BuyPricePoints[lintCounter - 1].Filler1);
                                }
                            }

                            if (objSubStructure.BuyPricePoints[lintCounter].BestBidRate == 32766)
                            {
                                break;
                            }
                        }

                        // Sell levels likewise stop at -32766, and that marker is left in place.
                        for (int lintCounter = 0; lintCounter < objSubStructure.NoOfPricePoints; lintCounter++)
                        {
                            if (lintCounter == 0)
                            {
                                objSubStructure.SellPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.LTP);
                                if (objSubStructure.SellPricePoints[lintCounter].BestBidRate != -32766)
                                {
                                    objSubStructure.SellPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                    objSubStructure.SellPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.
                                        GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                    objSubStructure.SellPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                                                        objSubStructure.LastTradeQty);
                                }
                            }
                            else
                            {
                                objSubStructure.SellPricePoints[lintCounter].BestBidRate = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                    objSubStructure.SellPricePoints[lintCounter - 1].BestBidRate);
                                if (objSubStructure.SellPricePoints[lintCounter].BestBidRate != -32766)
                                {
                                    objSubStructure.SellPricePoints[lintCounter].TotalBidQty = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].TotalBidQty);
                                    objSubStructure.SellPricePoints[lintCounter].NoOfBid = DerBinaryFormatter.
                                        GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].NoOfBid);
                                    objSubStructure.SellPricePoints[lintCounter].Filler1 = DerBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref lintStartIndex,
                                                                                                                        objSubStructure.SellPricePoints[lintCounter - 1].Filler1);
                                }
                            }

                            if (objSubStructure.SellPricePoints[lintCounter].BestBidRate == -32766)
                            {
                                break;
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Any failure, such as reading past the end of the buffer or an unparsable lookup
                // part, stops the remaining records. It is logged and not rethrown, so records
                // already sent stay sent.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Returns the controller collection's string for the instrument code, or null when the
        /// controller or its collection is not set. A null or empty result sends the record down
        /// the branch that only skips its bytes.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
            {
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }
}
