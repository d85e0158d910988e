/*
 * Parses one open-interest broadcast and stores each instrument's open-interest figures. A 28-byte
 * header of three Int32s and eight shorts comes first; it ends with NoOfRecords, which drives a
 * loop over 32-byte detail records. Record i therefore starts at 28 + 32·i, so 3 records need 124
 * bytes. Each record's quantity, value and change go into a new OIDetail, added to
 * OIDataCollection under the instrument id. Any exception, such as a buffer that is too short, is
 * logged and swallowed, and records already added stay in the collection.
 */
using System;
using System.Collections.Concurrent;
using System.Net.Sockets;
using DirectMessageController;
namespace ZALVITROCommodityDirectController
{
    /// <summary>
    /// Open Interest Data.
    /// </summary>
    class CommodityOpenIntrestBCast: OpenIntrestBCastBase
    {
        /// <summary>
        /// Reads every field in wire order with one running pointer; reordering any read shifts all
        /// later fields.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            int lintPointer = 0;
            try
            {
                // The message type is read again here through the formatter, which may swap these
                // bytes in the shared packet buffer.
                MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                ReserveField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                // The cast keeps the 16 bits, so in the default unchecked context a read of -1
                // becomes 65535.
                ReserveField2 = (ushort)CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Hours = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReserveField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // A count of zero or below skips the loop, so only the header is consumed.
                NoOfRecords = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                #region StructArray
                // With no records this stays null; otherwise it ends up holding the last record
                // parsed.
                stOpenInterestDetail = null;
                for (int i = 0; i < NoOfRecords; i++)
                {
                    stOpenInterestDetail = new DirectMessageController.OpenIntrestBCastBase.OpenInterestDetail();
                    stOpenInterestDetail.InstrumentId = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.OpenInterestQty = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.OpenInterestValue = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.OpenInterestChange = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.ReservedField = CommodityBinaryFormatter.GetNativeString(pobjBytes, lintPointer, 4);
                    // Advances the full 4 bytes even when control characters were dropped from the
                    // string.
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 4);
                    stOpenInterestDetail.ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                    stOpenInterestDetail.ReservedField2 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                    stOpenInterestDetail.ReservedField4 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField5 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, lintPointer);
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");
                    stOpenInterestDetail.ReservedField6 = CommodityBinaryFormatter.GetNativeString(pobjBytes, lintPointer, 2);
                    // Closes the 32-byte record: 16 for the four Int32s, 4 text, 4 Int32, 4 for
                    // two shorts, 2 chars and 2 text.
                    lintPointer = lintPointer + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // Only quantity, value and change are copied; the reserved fields are parsed
                    // only to keep the pointer aligned.
                    OIDetail lobjOIDetail = new OIDetail();
                    lobjOIDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    lobjOIDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    lobjOIDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, lobjOIDetail);

                }
                #endregion
            }
            catch (Exception Ex)
            {
                // Errors stop parsing here without reaching the caller, so a truncated packet
                // stores the records before the fault and drops the rest.
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + Ex.Message);
            }
        }
    }
}
