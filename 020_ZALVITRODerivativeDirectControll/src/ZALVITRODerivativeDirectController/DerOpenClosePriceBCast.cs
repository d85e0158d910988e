/*
 * Decodes an open/close price broadcast from a byte buffer: a fixed header, then a count of
 * repeated records, each decoded into a new SubStructure and handed at once to the controller's
 * sendData. A single offset walks the buffer, so the order of reads must match the byte layout
 * exactly. Any exception is caught and logged, and records already forwarded before the failure
 * stay sent.
 */
using DirectMessageController;
using System;

namespace ZALVITRODerivativeDirectController
{
    class DerOpenClosePriceBCast : OpenClosePriceBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
               
                // Each read is followed by an advance of the size of the type just read, so
                // dropping or reordering one pair shifts every later field.
                Int32 PointerPosition = 0;

                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // Read with the unsigned-short reader, while TimeBCast reads the same slot as a
                // signed short and casts it.
                ReservedField2 = DerBinaryFormatter.GetNativeUnsignedShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("USHORT");

                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs is the loop bound; a value of zero or less means no records are decoded
                // or sent.
                NoOfRecs = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // Each record is two LONGs followed by four CHARs, laid out back to back; for
                // example, NoOfRecs of 3 means three such blocks follow the header.
                for (Int32 intCount = 0; intCount < NoOfRecs; intCount++)
                {
                    // A fresh instance per record keeps each object passed to sendData separate
                    // from the next one.
                    SubStructure objSubStructure = new SubStructure();

                    objSubStructure.InstrumentCode = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Price = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.ReservedField5 = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Traded = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField6 = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                    PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Overwritten on every pass, so after the loop the base field holds only the
                    // last record.
                    base.objSubStructure = objSubStructure;

                    // Without a controller instance, records are still decoded but go nowhere.
                    if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                    {
                        ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(objSubStructure, typeof(DerOpenClosePriceBCast));
                    }

                }
            }
            catch (Exception ex)
            {
                // The exception is logged and not rethrown, so the caller sees a normal return
                // even on a short or malformed buffer.
                Global.WriteToLogFile("Error In OpenClosePriceBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
