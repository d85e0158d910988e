/*
 * Parses a 12-byte post-closing index broadcast: a 4-byte type, a 2-byte sequence number, a 2-byte
 * filler read as a short, and a 4-byte index value. The values stay on this instance; this method
 * sends nothing to the controller.
 */
using System;
using ZALVITRODirectController;

namespace ZALVITRODirectController
{
    using DirectMessageController;

    internal class PostClosingIndexBcast : PostClosingIndexBCastBase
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

                this.Filler = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.IndexValue = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

            }
            catch (Exception Ex)
            {
                // A buffer under 12 bytes ends here with a log line, and the fields read before
                // the failure stay set.
                Global.WriteToLogFile("Error while PostClosingIndexBcast MessageProcess : " + Ex.Message);
            }

        }
    }
}
