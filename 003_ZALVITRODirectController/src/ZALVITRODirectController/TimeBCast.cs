/*
 * Decodes a time broadcast packet into the fields inherited from TimeBCastBase by reading them one
 * after another from the start of the byte array. A running offset moves forward by the size that
 * BinaryFormatter reports for each type name, so the order of reads must match the packet layout
 * exactly. Source and Market are fixed at 1 rather than read from the packet. Any exception is
 * logged and swallowed, so fields read before the failure keep their new values.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
    class TimeBCast : TimeBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                // The offset starts at 0, so MessageType comes from the same leading bytes that
                // ProcessMessage used to choose this decoder.
                int lintLocalCounter = 0;
                Source = 1;
                Market = 1;
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // The value is read as a short and cast to ushort, while the offset moves by the
                // size reported for "USHORT".
                ReservedField2 = (ushort)BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("USHORT");

                // Hour, Minute, Second and MilliSecond come in this order; swapping two reads
                // would shift every later field.
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = BinaryFormatter.GetNativeChar(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, lintLocalCounter);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                // The last field is a two-character string, so the size call passes a count of 2
                // to advance by two CHAR widths.
                ReservedField8 = BinaryFormatter.GetNativeString(pobjBytes, lintLocalCounter, 2);
                lintLocalCounter += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

            }
            catch (Exception ex)
            {
                // A short buffer throws here and is only logged; ProcessMessage still hands this
                // partly filled object to sendData.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
