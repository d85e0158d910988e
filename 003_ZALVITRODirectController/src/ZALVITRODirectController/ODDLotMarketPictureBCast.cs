/*
 * Parses an odd-lot market picture broadcast: a 28-byte header ending in a record count, then that
 * many 67-byte instrument records read in turn. For each record it looks up a common scrip code
 * through the shared controller. Only records with a non-empty lookup result are stored in
 * objSubStructure and passed to the controller's sendData, but the parse index still moves past
 * the skipped ones. Any exception ends the whole message, so later records are lost while earlier
 * ones have already been sent.
 */
using System;
using ZALVITRODirectController;

namespace ZALVITRODirectController
{
    using DirectMessageController;

    internal class ODDLotMarketPictureBCast : DirectMessageController.DirectMarketPictureBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int intIndex = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // Two bytes after the third long are skipped without being read, so Hour starts at
                // offset 14.
                intIndex += BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs drives the loop. Zero or a negative count sends nothing, and a count
                // larger than the buffer holds ends in an exception partway through.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

               
                SubStructure lobjSubStructure = null;
                for (int i = 0; i < NoOfRecs; i++)
                {
                    // Each record holds eleven 4-byte longs, a 1-byte flag, three more longs, two
                    // shorts, three 1-byte time parts and 3 bytes of millisecond text, 67 bytes in
                    // all.
                    lobjSubStructure = new SubStructure();

                    lobjSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.OpenRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.PreviousCloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.HighRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.LowRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.NoofTrades = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.Volume = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.Value = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.LastTradeQty = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.LTP = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.CloseRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.TradeValueFlag = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.LowerCircuitLimit = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.UpperCircuitLimit = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.WeightedAverage = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.MarketType = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    lobjSubStructure.SessionNo = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    lobjSubStructure.LTP_Hour = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.LTP_Miniute = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.LTP_Second = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // The three millisecond bytes are kept as text with control bytes removed, not
                    // as a number.
                    lobjSubStructure.LTP_MiliSecond = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 3);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                    // No price depth is read from the buffer; both sides get five empty PricePoint
                    // entries, so BuyPricePoints and SellPricePoints must hold at least five
                    // slots.
                    lobjSubStructure.NoOfPricePoints = 5;
                    for (int j = 0; j < 5; j++)
                    {
                        lobjSubStructure.BuyPricePoints[j] = new PricePoint();
                        lobjSubStructure.SellPricePoints[j] = new PricePoint();
                    }

                    // A null or empty lookup result skips the record: nothing is stored or sent
                    // for it.
                    string strScriptCode = GetCommonScriptCode(lobjSubStructure.InstrumentCode);
                    if (!string.IsNullOrEmpty(strScriptCode))
                    {
                        // Only an exactly four-part split sets CommonCode, Source and Market from
                        // the first three parts, and the fourth part is not read; "12^1^3^X" gives
                        // 12, 1 and 3. Any other part count leaves them at their defaults but
                        // still sends the record.
                        var arrScrip = strScriptCode.Split(new Char[] { '^' });
                        if (arrScrip.Length == 4)
                        {
                            // A non-numeric part throws here, and the outer catch turns that into
                            // a log line and the end of the message.
                            lobjSubStructure.CommonCode = Convert.ToInt32(arrScrip[0]);
                            lobjSubStructure.Source = Convert.ToInt32(arrScrip[1]);
                            lobjSubStructure.Market = Convert.ToInt32(arrScrip[2]);
                        }

                        // After the loop, objSubStructure holds the last record sent.
                        this.objSubStructure = lobjSubStructure;

                        if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                        {
                            ZALVITRODirectController.gobjZALVITRODirectController.sendData(lobjSubStructure, typeof(ODDLotMarketPictureBCast));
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
        /// Returns null when the controller instance or its data collection is absent, which makes
        /// MessageProcess skip every record.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODirectController.gobjZALVITRODirectController != null && ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection != null)
            {
                return ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }

            return null;
        }
    }
}
