/*
 * Decodes an RBI reference rate broadcast. It reads the same 28-byte header layout as the other
 * broadcasts, field by field with a running offset, then NoOfRecs records of 24 bytes each
 * starting at offset 28. Each record is stamped with a time string built from the header fields.
 * It is sent to the controller as soon as it is decoded, with no instrument lookup.
 */
using System;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    class RBIReferenceRateBCast : RBIReferenceRateBase
    {
        #region Message Events

        /// <summary>
        /// Interpretitation of Message depending upon List-of-Fields specified in Reference Manual.
        /// </summary>
        /// <param name="pobjBytes"></param>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Each field advances the offset by its own size. The readers may reverse bytes in
            // place, so fields are read once and in wire order.
            int intIndex = 0;

            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // Read as unsigned, so values above 32767 keep their magnitude instead of turning
                // negative.
                ReservedField2 = BinaryFormatter.GetNativeUnsignedShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Seconds = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSeconds = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                SubStructure objSubStructure = null;
                // A zero or negative count reads no records. A count beyond the buffer's length
                // fails partway through and lands in the catch.
                for (int i = 0; i < NoOfRecs; i++)
                {
                    objSubStructure = new SubStructure();

                    // The numbers are joined without padding, so 9 h 5 min 3 s 7 ms becomes
                    // "9:5:3.7". Every record of one message gets the same time.
                    objSubStructure.Time = Hour + ":" + Minute + ":" +
                                           Seconds + "." + MiliSeconds;

                    objSubStructure.UnderlyingAssetID = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.RBIRate = BinaryFormatter.GetNativeLong(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.ReservedField1 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructure.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructure.ReservedField3 = BinaryFormatter.GetNativeChar(pobjBytes, intIndex);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // Control characters are dropped from the 11-byte date, so trailing zero bytes
                    // shorten the string, while the offset still moves by the full 11 bytes.
                    objSubStructure.Date = BinaryFormatter.GetNativeString(pobjBytes, intIndex, 11);
                    intIndex = intIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 11);
                    // Records are sent only while the controller instance exists; otherwise they
                    // are decoded and discarded.
                    if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                    {
                        ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructure, typeof(RBIReferenceRateBCast));
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed. Records sent before the failure are not
                // withdrawn, and the rest of the message is skipped.
                Global.WriteToLogFile("Error While Fill Message : " + ex.Message);

            }
        }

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
