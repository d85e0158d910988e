/*
 * Decodes a market picture broadcast from a byte buffer: a fixed header of longs and shorts, then
 * NoOfRecs instrument records. Each record holds fixed fields, a block of compressed fields read
 * through GetDecompressedNativeShortLong, and up to five buy and five sell price levels. A single
 * cursor, intCurrentPosition, walks the buffer. Plain reads advance it by the type size, while
 * compressed reads advance it themselves through the ref argument, so fields must be read in
 * exactly this order. Each record is enriched with the common script code from the controller's
 * data collection and with open interest from OIDataCollection, then stored in objSubStructure and
 * passed to the controller's sendData; records without a common code are parsed but not sent.
 */
using System;
using DirectMessageController;
 
namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Overrides MessageProcess from DirectMarketPictureBCastBase, whose nested SubStructure type
    /// holds each decoded record; the header fields assigned below are not declared in this class.
    /// </summary>
    internal class CommodityDirectMarketPictureBCast : DirectMarketPictureBCastBase
    {
 
 
        /// <summary>
        /// Parses the whole buffer in one pass and returns nothing; results leave only through
        /// objSubStructure, Global.DecimalLocator and the sendData call made for each record.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Byte offset into pobjBytes; it starts at the message type and only moves forward.
            int intCurrentPosition = 0;
 
            // Any exception anywhere in the header or the loop ends processing of the message:
            // records already sent stay sent, later ones are dropped, and only a log line remains.
            try
            {
                MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                ReservedField2 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                // Skips an unsigned short that is not stored, keeping the cursor aligned with the
                // Hour field that follows.
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
 
                Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                Millisecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                // NoOfRecs drives the record loop; zero or a negative value means no records are
                // read and nothing is sent.
                NoOfRecs = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                DirectMarketPictureBCastBase.SubStructure objSubStr = null;
 
                for (int intLoopCount = 0; intLoopCount < NoOfRecs; intLoopCount++)
                {
                    // A fresh SubStructure for each record, since each one is handed to sendData
                    // and kept in objSubStructure.
                    objSubStr = new DirectMarketPictureBCastBase.SubStructure();
                    objSubStr.InstrumentCode = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    objSubStr.NoofTrades = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    objSubStr.Volume = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    objSubStr.Value = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    objSubStr.TradeValueFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.Trend = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.SixLakhFlag = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.MarketType = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                    objSubStr.SessionNo = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                    objSubStr.LTP_Hour = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.LTP_Miniute = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    objSubStr.LTP_Second = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
 
                    // The millisecond part of the last trade time is read as a three-character
                    // string rather than a number, and the cursor moves by three CHAR sizes.
                    objSubStr.LTP_MiliSecond = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCurrentPosition, 3);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
 
                    objSubStr.ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCurrentPosition, 2);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
 
                    objSubStr.ReservedField9 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                    objSubStr.NoOfPricePoints = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
 
                    // TimeStamp is read as a LONGLONG and treated as nanoseconds by the conversion
                    // below.
                    objSubStr.TimeStamp = CommodityBinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // Replaces the two-character ReservedField8 just read with the timestamp as
                    // text, for example 09:15:00.123456; the raw characters are not kept.
                    objSubStr.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objSubStr.TimeStamp).ToString("HH:mm:ss.ffffff");
                                               
                    objSubStr.CloseRate = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    objSubStr.LastTradeQty = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    // LTP and LastTradeQty must be read before the compressed block because they
                    // are the reference values passed to it.
                    objSubStr.LTP = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                    intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
 
                    // From here the cursor is passed by ref: GetDecompressedNativeShortLong
                    // advances it by however many bytes the value took, so no size is added here.
                    // Price fields take LTP as their reference value.
                    objSubStr.OpenRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.PreviousCloseRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.HighRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.LowRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.ReservedField6 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.Indicative_Equilbrium_Price = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    // Quantity fields take LastTradeQty instead of LTP as the reference value.
                    objSubStr.Indicative_Equilbrium_Qty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                    objSubStr.TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                    objSubStr.TotalOfferQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                    objSubStr.LowerCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.UpperCircuitLimit = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    objSubStr.WeightedAverage = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                    // Both ladders always hold five entries; Array.Resize creates the array when
                    // it is null and keeps existing elements otherwise.
                    Array.Resize(ref objSubStr.BuyPricePoints, 5);
                    Array.Resize(ref objSubStr.SellPricePoints, 5);
 
                    // Every level on both sides starts as a zeroed PricePoint, so levels skipped
                    // by the early breaks below are zero rather than null.
                    for(int intBuyPricePointsCnt = 0 ; intBuyPricePointsCnt < 5 ; intBuyPricePointsCnt++)
                    {
                        objSubStr.BuyPricePoints[intBuyPricePointsCnt] = new PricePoint();
                        objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate = 0;
                        objSubStr.BuyPricePoints[intBuyPricePointsCnt].TotalBidQty = 0;
                        objSubStr.BuyPricePoints[intBuyPricePointsCnt].NoOfBid = 0;
                        objSubStr.BuyPricePoints[intBuyPricePointsCnt].Filler1 = 0;
 
                        objSubStr.SellPricePoints[intBuyPricePointsCnt] = new PricePoint();
                        objSubStr.SellPricePoints[intBuyPricePointsCnt].BestBidRate = 0;
                        objSubStr.SellPricePoints[intBuyPricePointsCnt].TotalBidQty = 0;
                        objSubStr.SellPricePoints[intBuyPricePointsCnt].NoOfBid = 0;
                        objSubStr.SellPricePoints[intBuyPricePointsCnt].Filler1 = 0;
                    }
                    
                    // Buy levels are read in order until five are read or the terminator value
                    // appears. Each deeper level is decoded against the level above it, so a break
                    // also stops reading the rest of the ladder.
                    for(int intBuyPricePointsCnt = 0 ; intBuyPricePointsCnt < 5 ; intBuyPricePointsCnt++)
                    {
 
                        if(intBuyPricePointsCnt == 0)
                        {
                            // The top buy level uses LTP for the rate and LastTradeQty for the
                            // count fields as reference values.
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                            // 32766 ends the buy side: the rate is reset to 0, the level's other
                            // fields stay 0, and the cursor has only moved past the rate. For
                            // example, if the third rate decodes to 32766, levels 0 and 1 hold
                            // data and levels 2 to 4 stay zero.
                            if(objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate == 32766)
                            {
                                objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate = 0;
                                break;
                            }
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
                        }
                        else
                        {
                            // Deeper levels use the same field of the previous level as reference,
                            // for example the previous BestBidRate for this BestBidRate.
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.BuyPricePoints[intBuyPricePointsCnt - 1].BestBidRate);
 
                            if(objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate == 32766)
                            {
                                objSubStr.BuyPricePoints[intBuyPricePointsCnt].BestBidRate = 0;
                                break;
                            }
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.BuyPricePoints[intBuyPricePointsCnt - 1].TotalBidQty);
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.BuyPricePoints[intBuyPricePointsCnt - 1].NoOfBid);
 
                            objSubStr.BuyPricePoints[intBuyPricePointsCnt].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.BuyPricePoints[intBuyPricePointsCnt - 1].Filler1);
                        }
                    }
 
                    // The sell side is read from wherever the buy side left the cursor; its levels
                    // reuse the BestBidRate, TotalBidQty and NoOfBid names.
                    for (int intSellPricePointsCnt = 0; intSellPricePointsCnt < 5; intSellPricePointsCnt++)
                    {
 
                        if (intSellPricePointsCnt == 0)
                        {
                            objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LTP);
 
                            // The sell side ends on -32766, the negative of the buy terminator,
                            // and is handled the same way.
                            if(objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate == -32766)
                            {
                                objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate = 0;
                                break;
                            }
                            objSubStr.SellPricePoints[intSellPricePointsCnt].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                            objSubStr.SellPricePoints[intSellPricePointsCnt].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
 
                            objSubStr.SellPricePoints[intSellPricePointsCnt].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.LastTradeQty);
                        }
                        else
                        {
                            objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.SellPricePoints[intSellPricePointsCnt - 1].BestBidRate);
 
                            if(objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate == -32766)
                            {
                                objSubStr.SellPricePoints[intSellPricePointsCnt].BestBidRate = 0;
                                break;
                            }
 
                            objSubStr.SellPricePoints[intSellPricePointsCnt].TotalBidQty = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.SellPricePoints[intSellPricePointsCnt - 1].TotalBidQty);
 
                            objSubStr.SellPricePoints[intSellPricePointsCnt].NoOfBid = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.SellPricePoints[intSellPricePointsCnt - 1].NoOfBid);
 
                            objSubStr.SellPricePoints[intSellPricePointsCnt].Filler1 = CommodityBinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref intCurrentPosition, objSubStr.SellPricePoints[intSellPricePointsCnt - 1].Filler1);
                        }
                    }
 
                    // Looks up the common code for this instrument; a null or empty result means
                    // the record is parsed but neither enriched nor sent.
                    string strCommonCode = GetCommonScriptCode(objSubStr.InstrumentCode);
 
                    if (!string.IsNullOrEmpty(strCommonCode))
                    {
                        // The code is a caret-separated list, and only a five-part value is used:
                        // parts 0, 1, 2 and 4 are mapped and part 3 is ignored. Any other part
                        // count leaves these fields unset, but the record is still sent.
                        string[] strArray = strCommonCode.Split('^');
                        if (strArray.Length == 5)
                        {
                            // Convert.ToInt32 throws on non-numeric text, which the outer catch
                            // turns into a log line and drops the rest of the message.
                            objSubStr.CommonCode = Convert.ToInt32(strArray[0]);
                            objSubStr.Source = Convert.ToInt32(strArray[1]);
                            objSubStr.Market = Convert.ToInt32(strArray[2]);
                            objSubStr.DecimalLocator = Convert.ToInt32(strArray[4]);
                            // Global.DecimalLocator is shared process-wide and is overwritten by
                            // each record, so after the loop it holds the last mapped record's
                            // value.
                            Global.DecimalLocator = objSubStr.DecimalLocator;
                        }
                        // Open interest is copied only when the collection has an entry for this
                        // instrument; otherwise those fields keep their defaults.
                        OIDetail objOIDetail = OIDataCollection.GetValueFromCollection(objSubStr.InstrumentCode);
 
                        if (objOIDetail != null)
                        {
                            objSubStr.OpenInterestQty = objOIDetail.OpenInterestQty;
                            objSubStr.OpenInterestValue = objOIDetail.OpenInterestValue;
                            objSubStr.OpenInterestChange = objOIDetail.OpenInterestChange;
                        }
                        
                        // Built from the header time rather than the record's own LTP time, and
                        // without zero padding: Hour 9, Minute 5 and Second 3 give 9:5:3.
                        objSubStr.Time = Hour + ":" + Minute + ":" + Second;
                        // Only the last sent record remains in objSubStructure after the loop.
                        objSubStructure = objSubStr;
 
                        // Sends the record, tagged with this class's type, only while the shared
                        // controller instance exists.
                        if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                        {
                            ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(objSubStr, typeof(CommodityDirectMarketPictureBCast));
                        }
                    }
                            
                      
                }
            }
            catch(Exception ex)
            {
                // Only the exception message is logged; the buffer and the failing record are not.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }
 
        /// <summary>
        /// Returns the common script code from the controller's data collection, or null when the
        /// controller or its collection is missing, which makes MessageProcess skip the record.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null && ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection != null)
            {
                return ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }
            else
            {
                return null;
            }
        }
    }
}
