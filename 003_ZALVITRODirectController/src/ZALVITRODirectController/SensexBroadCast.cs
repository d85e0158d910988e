/*
 * Parses a broadcast that carries many index records: a 28-byte header with the time and a record
 * count, then that many 40-byte records. Each record gets a time string built from the header, six
 * 4-byte index figures, a 7-byte code appended to fixed text, and reserved fields. It is then
 * stored in objSubStructure and sent to the shared controller's sendData. A failure is logged and
 * stops the message at that record.
 */
using System;
using ZALVITRODirectController;

namespace ZALVITRODirectController
{
    using DirectMessageController;

    internal class SensexBroadCast : SensexBCastBase
    {
        public override void MessageProcess(byte[] pobjByte)
        {
            int intIndex = 0;
            try
            {
                this.MessageType = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // The two bytes are read signed and cast to ushort, which keeps the bit pattern:
                // -1 becomes 65535.
                ReservedField2 = (ushort)BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                TradingSession = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

               NoOfRecs = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                var lobjSubStructure = default(SubStructure);
                // Each record holds six longs (24 bytes), a 7-byte code, three single bytes, a
                // 2-byte string and two shorts, 40 bytes in all.
                for (int i = 0; i < NoOfRecs; i++)
                {
                    lobjSubStructure = new SubStructure();

                    // The time is built from header values with no zero padding, so 9, 5, 3 and 7
                    // give "9:5:3.7", and every record in one message carries the same time.
                    lobjSubStructure.Time = Hour + ":" + Minute + ":" + Seconds + "." + MiliSeconds;

                    lobjSubStructure.IndexCode = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.IndexHigh = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.IndexLow = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.IndexOpen = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.IndexClose = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    lobjSubStructure.IndexValue = BinaryFormatter.GetNativeLong(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Control bytes are stripped from the 7-byte code before it is appended to the
                    // fixed prefix, so a code padded with NULs comes out shorter.
                    lobjSubStructure.IndexId = "S&P ZALVITRO " + BinaryFormatter.GetNativeString(pobjByte, intIndex, 7);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 7);
                  
                    lobjSubStructure.ReservedField1 = BinaryFormatter.GetNativeChar(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.ReservedField2 = BinaryFormatter.GetNativeChar(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.ReservedField3 = BinaryFormatter.GetNativeChar(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    lobjSubStructure.ReservedField4 = BinaryFormatter.GetNativeString(pobjByte, intIndex, 2);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    lobjSubStructure.ReservedField5 = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    lobjSubStructure.ReservedField6 = BinaryFormatter.GetNativeShort(pobjByte, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    // Unlike the odd-lot parser, this one sends every record; no code lookup
                    // filters them.
                    this.objSubStructure = lobjSubStructure;

                    if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                    {
                        ZALVITRODirectController.gobjZALVITRODirectController.sendData(lobjSubStructure, typeof(SensexBroadCast));
                    }
                }
            }
            catch (Exception Ex)
            {

                Global.WriteToLogFile("Error In SensexBroadcast MessageProcess : " + Ex.Message);
            }
        }

        /// <summary>
        /// Looks up an index ID through the controller's data collection, and returns null when the
        /// controller or the collection is absent.
        /// </summary>
        private string CheckIndexCode(long plngIndexID)
        {
            if (ZALVITRODirectController.gobjZALVITRODirectController != null && ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection != null)
            {
                return ZALVITRODirectController.gobjZALVITRODirectController.GetDataCollection.GetIndexIDWithoutTask(plngIndexID);
            }

            return null;
        }
    }
}
