/*
 * Decodes a time broadcast into the properties of TimeBCastBase. Its layout is a fixed sequence of
 * header fields, read with a cursor that advances by each field's native size. Source and Market
 * are set to fixed values before any bytes are read. No records follow the header, and this method
 * sends nothing; its results stay in the object's own fields.
 */
using System;
using DirectMessageController;

namespace ZALVITROCommodityDirectController.NFCast
{

    internal class TimeBCast : TimeBCastBase
    {

        /// <summary>
        /// Fields are read in wire order; moving or removing a read would shift every later field.
        /// </summary>
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int intCurrentPosition = 0;
                
                // Set first, so they hold 1 and 2 even if parsing throws.
                Source = 1;
                Market = 2;
                MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                // Read as a signed short and cast to ushort, so negative values wrap; for example,
                // -1 becomes 65535.
                ReservedField2 = (ushort)CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField5 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, intCurrentPosition);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                // The last two characters are kept as a string, and the cursor moves by two CHAR
                // sizes.
                ReservedField8 = CommodityBinaryFormatter.GetNativeString(pobjBytes, intCurrentPosition, 2);
                intCurrentPosition += CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
            }
            catch (Exception ex)
            {
                // On error, the fields read before the failure keep their new values and the rest
                // keep their old ones; only the message text is logged.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
