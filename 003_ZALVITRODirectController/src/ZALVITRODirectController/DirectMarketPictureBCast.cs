/*
 * Decodes a market picture broadcast from a byte buffer in wire order. First comes a fixed header,
 * then NoOfRecs instrument records, and each record carries a variable number of buy and sell
 * price points. One running offset, iStartIndex, threads through every read. Fixed-size fields add
 * their native size to it, and compressed fields advance it through a ref parameter relative to a
 * base value read earlier. Each completed record is enriched with a common script code looked up
 * from the controller's data collection and with open interest figures cached by the open interest
 * broadcast. The record is then handed to the global controller's sendData, and failures are
 * caught and logged.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
    /// <summary>
    /// The header fields, SubStructure, PricePoint and objSubStructure come from
    /// DirectMarketPictureBCastBase; this class supplies only the wire decoding.
    /// </summary>
    internal class DirectMarketPictureBCast : DirectMessageController.DirectMarketPictureBCastBase
    {
        /// <summary>
        /// Called with one complete message. Header fields and objSubStructure on the instance are
        /// overwritten by each call.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Running byte offset: it starts at the message start and ends just past the last
            // field read.
            Int32 iStartIndex = 0;
            // Declared outside the try block and reassigned for every record.
            SubStructure objSubStructure = null;
            try
            {
                #region Read First Structure
                //1.	Message Type Long LONG Native 
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                // The header is read strictly in declaration order. Reordering any pair of reads
                // shifts every later field onto the wrong bytes.
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                //2	Reserved Field  LONG LONG
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                // 3.	Reserved Field1  LONG LONG
                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                // 4.	Reserved Field2  UNSIGNEDSHORT native UNSIGNEDSHORT
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                // 5.	Hour MHOUR SHORT
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 6.	Minute  MMIN SHORT
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 7.	Second  MSEC SHORT
                Second = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 8.	Millisecond  MTSEC SHORT
                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 9.	Reserved Field4  SHORT SHORT
                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 10.	Reserved Field5  SHORT SHORT
                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // 11.	No Of Rec  SHORT SHORT
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                // After this advance, iStartIndex points at the first record; every record is read
                // back to back from here.
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                #endregion

                // A NoOfRecs value of zero or below yields no records and no sendData calls.
                for (int index = 0; index < NoOfRecs; index++)
                {
                    // A new SubStructure per record keeps its price point arrays and values
                    // separate from those of earlier records.
                    objSubStructure = new SubStructure();
                    #region Read second Structure
                    // 12.	Security Code  SECURITY_ID LONG
                    objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // 13.	Number of Trades  NO_OF_TRADES LONG
                    objSubStructure.NoofTrades = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // 14.	Volume TTL_MATCH_VOLUME LONG
                    objSubStructure.Volume = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // 15.	Trade Value MATCH_VALUE LONG
                    objSubStructure.Value = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // 16.	Trade Value Flag  TRADE_FLAG CHAR
                    objSubStructure.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 17.	Trend  TREND CHAR
                    objSubStructure.Trend = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 18.	Six Lakh  SIX_LAKH_FLAG CHAR

                    objSubStructure.SixLakhFlag =   BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 19.	Reserved Field7  CHAR CHAR
                    objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 20.	Market Type  MKT_TYPE SHORT
                    objSubStructure.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // 21.	Session No  SESSION_NO SHORT
                    objSubStructure.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // 22.	LTP Hour LTP_HOUR CHAR
                    objSubStructure.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 23.	LTP Minute  LTP_MIN CHAR
                    objSubStructure.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 24.	LTP Second  LTP_SEC CHAR
                    objSubStructure.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    // 25.	LTP MilliSecond  LTP_MSEC CHAR[3]
                    objSubStructure.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 3);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);
                    // 26.	Reserved Field8  CHAR[2] CHAR[2]
                    objSubStructure.ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 2);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                    // 27.	Reserved Field9  SHORT SHORT
                    objSubStructure.ReservedField9 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // 28.	No Of Price Points  SHORT SHORT
                    objSubStructure.NoOfPricePoints = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    // The NoOfPricePoints assignment above also resizes BuyPricePoints and
                    // SellPricePoints to that count, leaving their slots null until the loop below
                    // fills them.
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    // 29.	Time Stamp  SIMULATION_TIMESTAMP LONGLONG
                    // LONGLONG = long long
                    objSubStructure.TimeStamp = BinaryFormatter.GetNativeLongLong(pobjBytes, iStartIndex);
                    // The timestamp is a LONGLONG, so the offset moves by that size rather than by
                    // a LONG.
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");
                    // ReservedField8 is replaced by the timestamp formatted as HH:mm:ss.ffffff,
                    // overwriting the two characters read from field 26.
                    objSubStructure.ReservedField8 = Global.ConvertNanoSecondsToDateTime(objSubStructure.TimeStamp).ToString("HH:mm:ss.ffffff");
                    // 30.	CLOSE_PRICE  COMPLETE_CLOSE_RATE LONG
                    objSubStructure.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    
                    // 31.	LAST_TRADED_QUANTITY 	LTQ 	LONG
                    objSubStructure.LastTradeQty = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // 32.	LAST_TRADE_RATE 	COMPLETE_TRD_PRICE 	LONG
                    objSubStructure.LTP = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // From here on, fields are compressed relative to a base value. Rate fields
                    // use LTP and quantity fields use LastTradeQty, so both must be read first.
                    // GetDecompressedNativeShortLong advances iStartIndex through ref.
                    objSubStructure.OpenRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.PreviousCloseRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.HighRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.LowRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.ReservedField6 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.Indicative_Equilbrium_Price = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    // The equilibrium quantity and the total bid and offer quantities switch to
                    // LastTradeQty as their base value.
                    objSubStructure.Indicative_Equilbrium_Qty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.TotalOfferQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                    objSubStructure.LowerCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.UpperCircuitLimit = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                    objSubStructure.WeightedAverage = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);

                    // Creates every PricePoint up front because Array.Resize leaves new slots
                    // null. Slots after an early break in the loops below therefore still hold
                    // objects with default values.
                    for (int i = 0; i < objSubStructure.NoOfPricePoints; i++)
                    {
                        objSubStructure.BuyPricePoints[i] = new PricePoint();
                        objSubStructure.SellPricePoints[i] = new PricePoint();
                    }
                    
                    // buy price Point 
                    for (int i = 0; i < objSubStructure.NoOfPricePoints; i++)
                    {
                        // The first level is decoded against the record's LTP and LastTradeQty.
                        // Later levels are decoded against the level just before them, so the
                        // levels form a chain.
                        if (i == 0) // last trade rate 
                        {
                            objSubStructure.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                            // When the decoded rate equals 0x7FFE, the rate is stored as 0 and the
                            // buy side stops. With 5 points and this value at i = 2, levels 0 and
                            // 1 are filled, level 2 has rate 0, and levels 2 to 4 keep their
                            // defaults.
                            if (objSubStructure.BuyPricePoints[i].BestBidRate == 0x7FFE)
                            {
                                objSubStructure.BuyPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                        }
                        else
                        {
                            // Each field of level i uses the same field of level i - 1 as its base
                            // value, so levels must be decoded in ascending order.
                            objSubStructure.BuyPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.BuyPricePoints[i - 1].BestBidRate);
                            if (objSubStructure.BuyPricePoints[i].BestBidRate == 0x7FFE)
                            {
                                objSubStructure.BuyPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.BuyPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.BuyPricePoints[i - 1].TotalBidQty);
                            objSubStructure.BuyPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.BuyPricePoints[i - 1].NoOfBid);
                            objSubStructure.BuyPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.BuyPricePoints[i - 1].Filler1);                            
                            
                        }
                        
                    }

                    //Sell Price Point
                    for (int i = 0; i < objSubStructure.NoOfPricePoints; i++)
                    {
                        if (i == 0) // last trade rate 
                        {
                            objSubStructure.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LTP);
                            // The sell side checks for -0x7FFE rather than 0x7FFE. Only this value
                            // ends the sell loop early and is stored as 0.
                            if (objSubStructure.SellPricePoints[i].BestBidRate == -0x7FFE)
                            {
                                objSubStructure.SellPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                            objSubStructure.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.LastTradeQty);
                        }
                        else
                        {
                            // The sell levels are chained the same way as the buy levels, each
                            // decoded against the previous sell level.
                            objSubStructure.SellPricePoints[i].BestBidRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.SellPricePoints[i - 1].BestBidRate);
                            if (objSubStructure.SellPricePoints[i].BestBidRate == -0x7FFE)
                            {
                                objSubStructure.SellPricePoints[i].BestBidRate = 0;
                                break;
                            }
                            objSubStructure.SellPricePoints[i].TotalBidQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.SellPricePoints[i - 1].TotalBidQty);
                            objSubStructure.SellPricePoints[i].NoOfBid = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.SellPricePoints[i - 1].NoOfBid);
                            objSubStructure.SellPricePoints[i].Filler1 = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.SellPricePoints[i - 1].Filler1);                            
                            
                        }
                       
                    }
                    #endregion

                    // The lookup returns null when the global controller or its data collection is
                    // missing. Records with a null or empty code are decoded but neither stored
                    // nor sent.
                    System.String strCommonScriptCode = GetCommonScriptCode(objSubStructure.InstrumentCode);
                    if (!String.IsNullOrEmpty(strCommonScriptCode))
                    {
                        string[] strArr = strCommonScriptCode.Split(new char[] { '^' });
                        // Only a four-part value is applied. For "101^1^2^X", CommonCode is 101,
                        // Source is 1 and Market is 2, and the fourth part is ignored. Other part
                        // counts leave these fields unset, but the record is still sent. A
                        // non-numeric part makes Convert.ToInt32 throw, which ends the message.
                        if (strArr.Length == 4)
                        {
                            objSubStructure.CommonCode = Convert.ToInt32(strArr[0]);
                            objSubStructure.Source = Convert.ToInt32(strArr[1]);
                            objSubStructure.Market = Convert.ToInt32(strArr[2]);                            
                        }
                        // Open interest is copied only when the open interest broadcast has
                        // already cached an entry for this InstrumentCode; otherwise these fields
                        // keep their defaults.
                        OIDetail objOIDetail = OIDataCollection.GetValueFromCollection(objSubStructure.InstrumentCode);
                        if (objOIDetail != null)
                        {
                            objSubStructure.OpenInterestQty = objOIDetail.OpenInterestQty;
                            objSubStructure.OpenInterestValue = objOIDetail.OpenInterestValue;
                            objSubStructure.OpenInterestChange = objOIDetail.OpenInterestChange;
                        }
                        // Keeps the most recently sent record on the instance. After a
                        // multi-record message, it holds the last record that had a common code.
                        this.objSubStructure = objSubStructure;
                        //update here
                        if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                        {
                            // The record is sent together with this class's type, so the receiver
                            // can tell which broadcast produced it. Nothing is sent while the
                            // global controller is null.
                            ZALVITRODirectController.gobjZALVITRODirectController.sendData(objSubStructure, typeof(DirectMarketPictureBCast));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception abandons the rest of the message; records already sent stay sent,
                // and only the message text is logged.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);
            }
        }

        /// <summary>
        /// Takes the instrument code as a long and returns the common script code string, or null
        /// when the controller or its data collection is not available.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            string strCommonScriptCode = null;
            if (ZALVITRODirectController.gobjZALVITRODirectController != null)
            {
                if (ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection != null)
                {
                    // The returned value is expected to be '^'-separated; MessageProcess splits it
                    // into CommonCode, Source and Market.
                    strCommonScriptCode = ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
                }
            }

            return strCommonScriptCode;
        }
        
    }
}
