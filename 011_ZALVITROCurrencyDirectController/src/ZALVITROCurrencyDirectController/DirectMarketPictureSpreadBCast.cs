/*
 * Decodes one binary market-picture spread broadcast into a sequence of SubStructure records, each
 * carrying trade figures, rates and up to two sides of price points. MessageProcess walks the
 * buffer with a single byte cursor: first a fixed header, then NoOfRecs variable-length records.
 * Each record's instrument code is looked up through GetCommonScriptCode in the global
 * controller's data collection. Records that resolve are decoded, enriched with open-interest data
 * from OIDataCollection and handed to the global controller's sendData. Records that do not
 * resolve are read field by field only so that the cursor reaches the next record, and are then
 * dropped.
 */
#region Using Directives

using DirectMessageController;
using System;

#endregion

namespace ZALVITROCurrencyDirectController
{
    /// <summary>
    /// Spread variant of the market-picture broadcast parser; the decoded header fields and
    /// objSubStructure come from DirectMarketPictureBCastBase.
    /// </summary>
    class DirectMarketPictureSpreadBCast : DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Reads the buffer strictly in wire order, so fields must not be reordered or skipped
        /// without also moving nindex by the same width. Any exception, such as a read past the end
        /// of pobjBytes or a bad number in the lookup string, ends parsing of the whole message at
        /// the catch block. Records already passed to sendData stay sent.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Running byte offset into pobjBytes. Fixed-width reads advance it explicitly with
            // GetNativeDataTypeSize, while the decompressing reads advance it themselves through
            // ref.
            int nindex = 0;
            try
            {
                // The header starts with three LONG fields. Each width comes from
                // GetNativeDataTypeSize by type name rather than a literal, so the cursor stays
                // consistent with how BinaryFormatter reads that type.
                this.MessageType = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // An UNSIGNEDSHORT sits here in the header. Its bytes are stepped over and never
                // read into any field.
                nindex += BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                // Hour, Minute and Second read here become the record's Time string further down,
                // so every record in one message shares the same header time.
                this.Hour = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Second = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                //========= No Of Recs
                this.NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                // NoOfRecs is read as a short. A value of zero or less means the record loop below
                // never runs, and the message then yields only its header.
                nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                //======================

                SubStructure objSubStructureDynamic = null;
                // Each pass decodes one record starting where the previous one ended. Records have
                // no length prefix, so a record can only be skipped by decoding it fully, and both
                // branches below therefore read the same field sequence.
                for (int kindex = 0; kindex < this.NoOfRecs; kindex++)
                {
                    // A new object is made for every record. Because each record is built fresh, a
                    // record that is sent is never changed afterwards by the parsing of later
                    // records.
                    objSubStructureDynamic = new SubStructure();
                    objSubStructureDynamic.InstrumentCode = BinaryFormatter.GetNativeLongLong(pobjBytes, nindex);
                    nindex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    // The instrument code is mapped through GetCommonScriptCode. A null or empty
                    // result, including the case where the controller or its data collection is
                    // absent, sends the record down the skip branch.
                    string strData = this.GetCommonScriptCode(objSubStructureDynamic.InstrumentCode);

                    if (!string.IsNullOrEmpty(strData))
                    {
                        // The lookup string is split on '^'. Its three leading parts are used only
                        // when there are exactly four parts, and the fourth part is ignored.
                        string[] arrData = strData.Split('^');
                        // With any other part count, CommonCode, Source and Market keep their
                        // defaults, yet the record is still decoded and sent.
                        if (arrData.Length == 4)
                        {
                            // Convert.ToInt32 throws on text that is not numeric. That exception
                            // lands in the outer catch and stops the rest of the message, not only
                            // this record.
                            objSubStructureDynamic.CommonCode = Convert.ToInt32(arrData[0]);
                            objSubStructureDynamic.Source = Convert.ToInt32(arrData[1]);
                            objSubStructureDynamic.Market = Convert.ToInt32(arrData[2]);
                        }
                        objSubStructureDynamic.NoofTrades = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.Volume = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.Value = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        // Four single-char flags follow in a fixed order, each advancing the
                        // cursor by one CHAR width.
                        objSubStructureDynamic.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.Trend = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructureDynamic.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // The time of the last trade is stored as separate chars for hour, minute
                        // and second. The millisecond part that follows is a 3-char string, not a
                        // number.
                        objSubStructureDynamic.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // GetNativeString is given a length of 3, and the cursor is moved by three
                        // CHAR widths to match.
                        objSubStructureDynamic.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, nindex, 3);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);


                        //==============================================================
                        // Reserve3Char
                        objSubStructureDynamic.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, nindex, 2);
                        // Two chars are read into ReservedField8 here. That value is overwritten a
                        // few lines down by the formatted timestamp, and is kept only long enough
                        // to advance the cursor.
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objSubStructureDynamic.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                        //==============================================================

                        objSubStructureDynamic.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // TimeStamp is a LONGLONG count that Global.ConvertNanoSecondsToDateTime
                        // turns into a DateTime.
                        objSubStructureDynamic.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        // Replaces the wire value of ReservedField8 with the timestamp formatted
                        // to microseconds, for example "09:15:02.123456".
                        objSubStructureDynamic.ReservedField8 = (Global.ConvertNanoSecondsToDateTime(objSubStructureDynamic.TimeStamp)).ToString("HH:mm:ss.ffffff");

                        // CloseRate, LastTradeQty and LTP are full-width LONG values. They must be
                        // read before the compressed fields, because LTP and LastTradeQty are
                        // passed as the reference values those reads decode against.
                        objSubStructureDynamic.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.LastTradeQty = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.LTP = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        // From here on each field has a variable width.
                        // GetDecompressedNativeShortLong moves nindex through ref, so no size is
                        // added here. Price-like fields are passed LTP and quantity-like fields
                        // are passed LastTradeQty as their reference value.
                        objSubStructureDynamic.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        // Indicative_Equilbrium_Qty and the two total quantities use LastTradeQty
                        // as their reference, unlike the surrounding rate fields.
                        objSubStructureDynamic.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);

                        // All five slots on both sides get fresh PricePoint objects before
                        // decoding. Levels that a loop never reaches, because of a sentinel break
                        // or a small NoOfPricePoints, stay at their defaults, and level i-1 always
                        // exists when level i uses it as its reference.
                        for (int j = 0; j < 5; j++)
                        {
                            objSubStructureDynamic.BuyPricePoints[j] = new PricePoint();
                            objSubStructureDynamic.SellPricePoints[j] = new PricePoint();
                        }

                        // Buy levels chain their references. For example, with NoOfPricePoints =
                        // 3, level 0 decodes its rate against LTP and its quantities against
                        // LastTradeQty, level 1 decodes against level 0's values, and level 2
                        // decodes against level 1's values.
                        for (int i = 0; i < objSubStructureDynamic.NoOfPricePoints; i++)
                        {
                            if (i == 0)
                            {
                                objSubStructureDynamic.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                                // A decoded buy rate of 32766 stops the buy side. The rate is
                                // reset to 0, and no quantities are read for that level or any
                                // later one. The cursor then stands where the sell side starts.
                                if (objSubStructureDynamic.BuyPricePoints[i].BestBidRate == 32766)
                                {
                                    objSubStructureDynamic.BuyPricePoints[i].BestBidRate = 0;
                                    break;
                                }

                                // TotalBidQty, NoOfBid and Filler1 of the first level all take
                                // LastTradeQty as their reference value.
                                objSubStructureDynamic.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                            }
                            else
                            {
                                // Deeper levels pass the previous level's value of the same field,
                                // so a change to an earlier level changes how every later level
                                // decodes.
                                objSubStructureDynamic.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].BestBidRate);
                                if (objSubStructureDynamic.BuyPricePoints[i].BestBidRate == 32766)
                                {
                                    objSubStructureDynamic.BuyPricePoints[i].BestBidRate = 0;
                                    break;
                                }
                                objSubStructureDynamic.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].TotalBidQty);
                                objSubStructureDynamic.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].NoOfBid);
                                objSubStructureDynamic.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].Filler1);
                            }
                        }

                        // The sell side decodes the same way as the buy side. It starts again from
                        // LTP and LastTradeQty and chains only through earlier sell levels, never
                        // through buy levels.
                        for (int i = 0; i < objSubStructureDynamic.NoOfPricePoints; i++)
                        {
                            if (i == 0)
                            {
                                objSubStructureDynamic.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                                // The sell side stops on -32766, the negative of the buy sentinel,
                                // and the rate is reset to 0 in the same way.
                                if (objSubStructureDynamic.SellPricePoints[i].BestBidRate == -32766)
                                {
                                    objSubStructureDynamic.SellPricePoints[i].BestBidRate = 0;
                                    break;
                                }

                                objSubStructureDynamic.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                            }
                            else
                            {
                                // Each level's reference is the sell level before it. The fields
                                // keep the BestBidRate and TotalBidQty names even on this side.
                                objSubStructureDynamic.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].BestBidRate);
                                if (objSubStructureDynamic.SellPricePoints[i].BestBidRate == -32766)
                                {
                                    objSubStructureDynamic.SellPricePoints[i].BestBidRate = 0;
                                    break;
                                }
                                objSubStructureDynamic.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].TotalBidQty);
                                objSubStructureDynamic.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].NoOfBid);
                                objSubStructureDynamic.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].Filler1);
                            }
                        }

                        // Open-interest figures are looked up by the raw InstrumentCode, not by
                        // the mapped CommonCode. When no entry is found, the three open-interest
                        // fields keep their defaults.
                        OIDetail objScript = OIDataCollection.GetValueFromCollection(objSubStructureDynamic.InstrumentCode);
                        if (objScript != null)
                        {
                            objSubStructureDynamic.OpenInterestQty = objScript.OpenInterestQty;
                            objSubStructureDynamic.OpenInterestValue = objScript.OpenInterestValue;
                            objSubStructureDynamic.OpenInterestChange = objScript.OpenInterestChange;
                        }

                        // Built by plain concatenation without zero padding, so hour 9, minute 5
                        // and second 7 give "9:5:7".
                        objSubStructureDynamic.Time = Hour + ":" + Minute + ":" + Second;
                        // The inherited objSubStructure ends up holding the last record that was
                        // sent for this message.
                        objSubStructure = objSubStructureDynamic;
                        // Records are only forwarded while the global controller instance exists.
                        // Otherwise the decoded record is discarded, though the cursor has already
                        // moved past it.
                        if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                        {
                            // The type of this class is passed along with the record so that
                            // sendData can tell which broadcast produced it.
                            ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructureDynamic, typeof(DirectMarketPictureSpreadBCast));

                        }
                    }
                    else
                    {
                        // Skip branch for an instrument with no mapping. Every field is read in
                        // the same order and width as in the branch above, purely so that nindex
                        // lands on the next record. Nothing here is sent.
                        objSubStructureDynamic.NoofTrades = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.Volume = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.Value = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.Trend = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.SixLakhFlag = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructureDynamic.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        objSubStructureDynamic.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        objSubStructureDynamic.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                        // The 3-char millisecond string and the 2-char reserved field are read
                        // here only to keep the cursor aligned.
                        objSubStructureDynamic.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, nindex, 3);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                        //==============================================================
                        // Reserve3Char
                        objSubStructureDynamic.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, nindex, 2);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                        objSubStructureDynamic.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                        //==============================================================

                        objSubStructureDynamic.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                        // The timestamp is read to advance the cursor and is then zeroed. Unlike
                        // the other branch, no formatted time is written into ReservedField8.
                        objSubStructureDynamic.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, nindex);
                        objSubStructureDynamic.TimeStamp = 0;
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                        objSubStructureDynamic.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.LastTradeQty = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        objSubStructureDynamic.LTP = BinaryFormatter.GetNativeLong(pobjBytes, nindex);
                        nindex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                        // These compressed reads must stay in the same order and use the same
                        // reference values as in the sent branch, or the variable widths would
                        // drift and break every later record.
                        objSubStructureDynamic.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                        objSubStructureDynamic.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                        objSubStructureDynamic.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);

                        // Fresh levels are needed here too, because the chained reads below use
                        // level i-1 as the reference for level i.
                        for (int j = 0; j < 5; j++)
                        {
                            objSubStructureDynamic.BuyPricePoints[j] = new PricePoint();
                            objSubStructureDynamic.SellPricePoints[j] = new PricePoint();
                        }

                        for (int i = 0; i < objSubStructureDynamic.NoOfPricePoints; i++)
                        {
                            if (i == 0)
                            {
                                objSubStructureDynamic.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                                // The sentinel still ends the buy side here, but the value is left
                                // as it is, since this record is dropped.
                                if (objSubStructureDynamic.BuyPricePoints[i].BestBidRate == 32766)
                                {
                                    break;
                                }

                                objSubStructureDynamic.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                            }
                            else
                            {
                                objSubStructureDynamic.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].BestBidRate);
                                if (objSubStructureDynamic.BuyPricePoints[i].BestBidRate == 32766)
                                {
                                    break;
                                }
                                objSubStructureDynamic.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].TotalBidQty);
                                objSubStructureDynamic.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].NoOfBid);
                                objSubStructureDynamic.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.BuyPricePoints[i - 1].Filler1);
                            }
                        }

                        // The sell side is decoded only to consume its bytes. The -32766 check
                        // still matters, because it decides how many bytes this record takes up.
                        for (int i = 0; i < objSubStructureDynamic.NoOfPricePoints; i++)
                        {
                            if (i == 0)
                            {
                                objSubStructureDynamic.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LTP);
                                if (objSubStructureDynamic.SellPricePoints[i].BestBidRate == -32766)
                                {
                                    break;
                                }

                                objSubStructureDynamic.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                                objSubStructureDynamic.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.LastTradeQty);
                            }
                            else
                            {
                                objSubStructureDynamic.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].BestBidRate);
                                if (objSubStructureDynamic.SellPricePoints[i].BestBidRate == -32766)
                                {
                                    break;
                                }
                                objSubStructureDynamic.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].TotalBidQty);
                                objSubStructureDynamic.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].NoOfBid);
                                objSubStructureDynamic.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref nindex, objSubStructureDynamic.SellPricePoints[i - 1].Filler1);
                            }
                        }
                    }
                }
            }

            catch (System.Exception oEx)
            {
                // Only the exception message is logged. Any records after the failure point in
                // this buffer are lost.
                Global.WriteToLogFile("Error While Fill Message : " + oEx.Message);
            }
        }

        /// <summary>
        /// Returns the '^'-separated lookup string for an instrument code. It returns null when the
        /// global controller or its data collection is not yet available, and MessageProcess then
        /// treats every record as unmapped.
        /// </summary>
        string GetCommonScriptCode(long pintScriptCode)
        {

            // Both the controller instance and its GetDataCollection are checked, so a lookup made
            // before either is set up returns null instead of throwing.
            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null && ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
            {
                return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            return null;
        }
    }
}
