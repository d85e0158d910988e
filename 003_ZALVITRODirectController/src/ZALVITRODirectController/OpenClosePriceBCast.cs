/*
 * Parses an open/close price broadcast: a 28-byte header whose last short is the record count,
 * then that many 12-byte records, each with an instrument code, a price and four single-byte
 * fields. With no lookup or filtering, each record is stored in objSubStructure and passed to the
 * shared controller's sendData whenever that instance exists. An exception anywhere is logged and
 * ends the message; records already sent stay sent and later ones are lost.
 */
namespace ZALVITRODirectController
{
    using System;
    internal class OpenClosePriceBCast : DirectMessageController.OpenClosePriceBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int intIndex = 0;

                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");
                // These two bytes are read as an unsigned short, while the odd-lot parser skips
                // them; USHORT is known only to the one-argument size overload.
                ReservedField2 = BinaryFormatter.GetNativeUnsignedShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("USHORT");
                // Header time parts are 2-byte shorts, and Hour begins at offset 14.
                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Seconds = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSeconds = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex += BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // A record count of zero or less sends nothing, and more records than the buffer
                // holds throw once a read passes its end.
                for (int i = 0; i < NoOfRecs; i++)
                {
                    // A new structure is built per record, so each object given to sendData is
                    // distinct from the others.
                    DirectMessageController.OpenClosePriceBCastBase.SubStructure objSubStructure = new DirectMessageController.OpenClosePriceBCastBase.SubStructure();

                    objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Price = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Traded = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField6 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField7 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex += BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    this.objSubStructure = objSubStructure;

                    if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                    {
                        ZALVITRODirectController.gobjZALVITRODirectController.sendData(objSubStructure, typeof(OpenClosePriceBCast));
                    }
                }
            }
            catch (Exception Ex)
            {
               Global.WriteToLogFile("Error In OpenClosePriceBCast MessageProcess : " + Ex.Message);
            }
        }
    }
}
