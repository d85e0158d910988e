/*
 * Decodes an open/close price broadcast: a fixed header with time fields and a record count,
 * followed by that many fixed-size records, each holding an instrument code, a price and four
 * single-character fields. Each record is forwarded to the shared controller through sendData as
 * soon as it is read, with no lookup or filtering. An exception stops the rest of the message and
 * is only logged.
 */
using System;
using DirectMessageController;

namespace ZALVITROCommodityDirectController.NFCast
{
    /// <summary>
    /// Reads into the fields inherited from OpenClosePriceBCastBase. Each read adds its size to
    /// idx, so the reads must stay in wire order.
    /// </summary>
    class CommodityOpenClosePriceBCast : OpenClosePriceBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                int idx = 0;
                this.MessageType = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                this.ReservedField1 = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                // Here the value after the three LONG values is stored in ReservedField2 as an
                // unsigned short, with its size added like every other read.
                this.ReservedField2 = CommodityBinaryFormatter.GetNativeUnsignedShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("USHORT");

                this.Hour = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Minute = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.Seconds = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.MiliSeconds = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField3 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                this.ReservedField4 = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecs sets how many records follow; zero or less reads none.
                this.NoOfRecs = CommodityBinaryFormatter.GetNativeShort(pobjBytes, idx);
                idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");

                OpenClosePriceBCastBase.SubStructure objStructure;
                for (int intCnt = 0; intCnt < NoOfRecs; intCnt++)
                {
                    objStructure = new OpenClosePriceBCastBase.SubStructure();

                    // The instrument code is a LONG in this message, followed by the price as a
                    // LONG.
                    objStructure.InstrumentCode = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                    objStructure.Price = CommodityBinaryFormatter.GetNativeLong(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");

                    // Four single characters close each record, so every record has the same size
                    // and the next one starts right after them.
                    objStructure.ReservedField5 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objStructure.Traded = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objStructure.ReservedField6 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objStructure.ReservedField7 = CommodityBinaryFormatter.GetNativeChar(pobjBytes, idx);
                    idx = idx + CommodityBinaryFormatter.GetNativeDataTypeSize("CHAR");

                    // objSubStructure ends up holding the last record, while each record is a new
                    // object sent on its own.
                    this.objSubStructure = objStructure;
                    if (ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController != null)
                    {
                        ZALVITROCommodityDirectController.gobjZALVITROCommodityDirectController.sendData(objStructure, typeof(CommodityOpenClosePriceBCast));
                    }
                }
            }
            catch (Exception ex)
            {
                // Records sent before the failure stay sent, and the rest of the message is
                // dropped.
                Global.WriteToLogFile("Error In OpenClosePriceBCast MessageProcess : " + ex.Message);
            }
        }
    }
}
