/*
 * Decodes a time broadcast that has no repeating records. Its fixed 32-byte layout holds three
 * longs, one unsigned short, seven shorts, two single characters and a 2-byte string, read in
 * order into the base class properties. This method only fills properties and passes nothing on.
 */
using System;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    class TimeBCast : TimeBCastBase
    {
        #region Message Events

        /// <summary>
        /// Interpretitation of Message depending upon List-of-Fields specified in Reference Manual.
        /// </summary>
        /// <param name="pobjBytes"></param>
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int intIndex = 0;  

                // Fixed Source and Market values are assigned before any parsing, so they are in
                // place even when the buffer turns out too short.
                Source = 1;
                Market = 4;

                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField  = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // Unsigned read. The "USHORT" size lookup gives 2, the same as "UNSIGNEDSHORT".
                ReservedField2 = BinaryFormatter.GetNativeUnsignedShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Each single byte becomes a char by its code point, with no byte-order handling.
                ReservedField6 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                // Control characters are dropped, e.g. bytes 0x41 0x00 give "A", while the offset
                // still moves by 2.
                ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 2);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
            }
            catch (Exception ex)
            {
                // On failure, fields read before the error keep their new values and later fields
                // keep whatever they held before.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }

        #endregion Message Events
    }
}
