/*
 * Decodes an open interest broadcast from a raw byte buffer. A 28-byte header of longs and shorts
 * is read in order with a running offset, followed by NoOfRecords detail records of 32 bytes each,
 * so record i starts at 28 + 32 × i. Each record is stored in OIDataCollection keyed by instrument
 * id. When the id maps to a script code through the controller's data collection, the record is
 * also enriched and handed to the controller's sendData. Every read position is derived from the
 * ones before it, so field order and sizes must match the wire layout exactly.
 */
using System;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    class OpenIntrestBCast : OpenIntrestBCastBase
    {
        #region Variables

        #endregion Variables

        #region Message Events

        /// <summary>
        /// Interpretitation of Message depending upon List-of-Fields specified in Reference Manual.
        /// </summary>
        /// <param name="pobjBytes"></param>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // The BinaryFormatter readers reverse bytes inside pobjBytes itself when sender and
            // machine byte order differ, so each field must be read exactly once and in this
            // order.
            int intIndex = 0;  
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // The signed 16-bit value is cast to ushort, so a negative wire value wraps, e.g.
                // -1 becomes 65535.
                ReserveField2 = (ushort)BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Hours = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSecond = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField3 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField4 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecords is a signed short. Zero or a negative count skips the loop, and a
                // count larger than the buffer holds makes a read run past the end and land in the
                // catch below.
                NoOfRecords = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Reset here so that after the loop the property holds the last decoded record, or
                // null when there were none.
                stOpenInterestDetail = null;
                for (int i = 0; i < NoOfRecords; i++)
                {
                    stOpenInterestDetail = new OpenInterestDetail();

                    stOpenInterestDetail.InstrumentId = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestQty = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestValue = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestChange = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Four bytes are always consumed, even when GetNativeString drops control
                    // characters and returns a shorter string.
                    stOpenInterestDetail.ReservedField = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 4);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 4);

                    stOpenInterestDetail.ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField4 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField6 = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 2);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // Only quantity, value and change are copied into the collection entry. This
                    // happens before the script code lookup, so records for unknown instruments
                    // are still stored but not sent.
                    OIDetail objOIDetail = new OIDetail();
                    objOIDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    objOIDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    objOIDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;

                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, objOIDetail);

                    string strCode = GetCommonScriptCode(stOpenInterestDetail.InstrumentId);

                    if (!string.IsNullOrEmpty(strCode))
                    {
                        // The code string is split on '^', and only with exactly four parts are
                        // the first three parsed, e.g. "12^1^4^x" gives CommonCode 12, Source 1,
                        // Market 4. With any other part count the record is still sent, but
                        // without these fields.
                        string[] objArrCode = strCode.Split('^');
                        if (objArrCode.Length == 4)
                        {
                            // A non-numeric part makes Convert.ToInt32 throw, which ends
                            // processing of this record and all later ones through the catch
                            // below.
                            stOpenInterestDetail.CommonCode = Convert.ToInt32(objArrCode[0]);
                            stOpenInterestDetail.Source = Convert.ToInt32(objArrCode[1]);
                            stOpenInterestDetail.Market = Convert.ToInt32(objArrCode[2]);
                        }

                        if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                        {
                            ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(stOpenInterestDetail, typeof(OpenIntrestBCast));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, and records already sent before the failure
                // stay sent.
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + ex.Message);
            }
        }

        /// <summary>
        /// Returns null when the controller instance or its data collection is not available. The
        /// caller treats that like an unknown instrument and skips sending.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
            {
                if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                {
                    return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
                }
            }

            return null;

        }

        #endregion Message Events
    }
}
