/*
 * Decodes an open interest broadcast packet: a fixed header followed by NoOfRecords fixed-width
 * records, read in order with one running byte offset. Each record's quantity, value and change
 * are stored in OIDataCollection under its instrument id, where DerDirectMarketPictureBCast picks
 * them up later. This store happens before the common code lookup and regardless of its result.
 * The record itself is sent through the shared controller's sendData only when DataCollection maps
 * the instrument to a non-empty string. An exception logs a line and drops the rest of the packet.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    /// <summary>
    /// ProcessMessage uses this decoder for both the OpenIntrest and OpenIntrestNFCast message
    /// types, so both depend on this layout.
    /// </summary>
    internal class DerOpenIntrestBCast : OpenIntrestBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            int pintCounter = 0;
            try
            {
                this.MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReserveField = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReserveField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // The short is cast to ushort, so a raw -1 is stored as 65535.
                this.ReserveField2 = (ushort)DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Hours = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Second = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.MiliSecond = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReserveField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReserveField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // If NoOfRecords is zero or less, the loop is skipped and stOpenInterestDetail
                // stays null.
                this.NoOfRecords = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // stOpenInterestDetail is an inherited field reused for each record; after the
                // loop it holds the last record decoded.
                stOpenInterestDetail = null;

                for (int pintCntr = 0; pintCntr < NoOfRecords; pintCntr++)
                {
                    // A new object is made for each record, so detail objects already passed to
                    // sendData are not changed by later records.
                    stOpenInterestDetail = new OpenInterestDetail();

                    stOpenInterestDetail.InstrumentId = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestQty = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestValue = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestChange = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    // A 4-character string; the offset moves by four CHAR sizes to match.
                    stOpenInterestDetail.ReservedField = DerBinaryFormatter.GetNativeString(pobjBytes, pintCounter, 4);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 4);

                    stOpenInterestDetail.ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.ReservedField2 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField4 = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField5 = DerBinaryFormatter.GetNativeChar(pobjBytes, pintCounter);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField6 = DerBinaryFormatter.GetNativeString(pobjBytes, pintCounter, 2);
                    pintCounter += DerBinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // Only the three open interest numbers are copied into the cache entry; the
                    // reserved fields and common codes stay out of it.
                    var lobjOIDetail = new OIDetail();
                    lobjOIDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    lobjOIDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    lobjOIDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                    // The cache is filled before the common code lookup, so open interest is
                    // cached even for instruments that DataCollection does not map.
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, lobjOIDetail);

                    string lCommonData = GetCommonScriptCode(stOpenInterestDetail.InstrumentId);

                    if (!string.IsNullOrEmpty(lCommonData))
                    {
                        string[] lstrArray = lCommonData.Split('^');

                        // As in the market picture decoder, only a four-part '^' string fills
                        // CommonCode, Source and Market from its first three parts; the record is
                        // sent either way.
                        if (lstrArray.Length == 4)
                        {
                            stOpenInterestDetail.CommonCode = Convert.ToInt32(lstrArray[0].ToString());
                            stOpenInterestDetail.Source = Convert.ToInt32(lstrArray[1].ToString());
                            stOpenInterestDetail.Market = Convert.ToInt32(lstrArray[2].ToString());
                        }

                        if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null)
                        {
                            // Handlers run synchronously here, before the next record is read.
                            ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.sendData(stOpenInterestDetail, typeof(DerOpenIntrestBCast));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + ex.Message);
            }
        }



        /// <summary>
        /// Returns null when the controller singleton is absent; in that case the record above is
        /// cached but not sent.
        /// </summary>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            if (ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController != null && ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                return ZALVITRODerivativeDirectController.gobjZALVITRODerivativeDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            return null;
        }
    }
}
