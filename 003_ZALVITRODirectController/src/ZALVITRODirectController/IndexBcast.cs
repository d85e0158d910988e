/*
 * Parses an index broadcast into the fields inherited from IndexBCastBase, reading a fixed 16-byte
 * layout from offset 0: type, sequence number, session, index value, one-byte hour and minute, and
 * a 2-byte filler. This method stores the values on the instance and sends nothing to the
 * controller.
 */
using System;
using ZALVITRODirectController;

namespace ZALVITRODirectController
{
    using DirectMessageController;

    internal class IndexBcast : IndexBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int intIndex = 0;
            try
            {
                this.MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                this.SequenceNo = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.TradingSession = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.IndexValue = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                // Hour and minute are single bytes here, unlike the 2-byte time fields in the
                // other broadcast parsers.
                this.Hour = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                this.Minute = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                this.Filler = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 2);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

            }
            catch (Exception Ex)
            {
                // Errors, such as a buffer shorter than 16 bytes, are logged and swallowed, and
                // the fields read before the failure stay set.
                Global.WriteToLogFile("Error while IndexBcast MessageProcess : " + Ex.Message);
            }
        }
    }
}
