/*
 * Decodes an index broadcast packet into one SubStructure per index and pushes each one to
 * subscribers through the singleton controller's sendData. MessageProcess reads a fixed header and
 * then NoOfRecs fixed-width records. It advances one offset by each type's size from
 * GetNativeDataTypeSize, so the order of reads is the wire layout. The dispatcher uses this class
 * for both the SensexBroadCast and AllIndicesBroadNFCast codes.
 */
using System;
using System.Net.Sockets;
using System.Threading;
using ZALVITROCurrencyDirectController;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    class SensexBroadCast : SensexBCastBase
    {
        // Process Bytes
        public override void MessageProcess(Byte[] pobjByte)
        {
            // Build Record
            Int32 intpos = 0;
            // Any failed read is logged and ends the packet; records already sent stay sent.
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                ReservedField1 = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                // Read as a signed short and cast to UInt16, so a raw -1 is stored as 65535.
                ReservedField2 = (UInt16)BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Hour = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Minute = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                Seconds = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                MiliSeconds = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                ReservedField3 = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                TradingSession = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                // Record count; zero or a negative value sends nothing.
                NoOfRecs = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                SubStructure objSubStructureTemp = null;
                for (Int32 iLoop = 0; iLoop < NoOfRecs; iLoop++)
                {
                    // A new object per record, so subscribers holding earlier records don't see
                    // them change.
                    objSubStructureTemp = new SubStructure();
                    // Every record gets the header time with milliseconds and no padding. For
                    // example, 10, 5, 3 and 250 give "10:5:3.250", while 7 ms gives "10:5:3.7".
                    objSubStructureTemp.Time = Hour + ":" + Minute + ":" + Seconds + "." + MiliSeconds;
                    objSubStructureTemp.IndexCode = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructureTemp.IndexHigh = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructureTemp.IndexLow = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructureTemp.IndexOpen = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructureTemp.IndexClose = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    objSubStructureTemp.IndexValue = BinaryFormatter.GetNativeLong(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("LONG");
                    // Seven bytes are kept as a string, and the offset moves by seven CHAR sizes
                    // to match.
                    objSubStructureTemp.IndexId = BinaryFormatter.GetNativeString(pobjByte, intpos, 7);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 7);
                    objSubStructureTemp.ReservedField1 = BinaryFormatter.GetNativeChar(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructureTemp.ReservedField2 = BinaryFormatter.GetNativeChar(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructureTemp.ReservedField3 = BinaryFormatter.GetNativeChar(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                    objSubStructureTemp.ReservedField4 = BinaryFormatter.GetNativeString(pobjByte, intpos, 2);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                    objSubStructureTemp.ReservedField5 = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    objSubStructureTemp.ReservedField6 = BinaryFormatter.GetNativeShort(pobjByte, intpos);
                    intpos = intpos + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                    
                    // After the loop only the last record remains here.
                    objSubStructure = objSubStructureTemp;
                    if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                    {
                        ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(objSubStructureTemp, typeof(SensexBroadCast));
                        // The 5 ms pause runs after every send, on the thread that called
                        // MessageProcess. A packet of 20 indices therefore holds that thread for
                        // at least 100 ms. There is no pause when no controller exists.
                        System.Threading.Thread.Sleep(5);
                    }


                }
            }
            catch (Exception ex)
            {
                // Log Error
                Global.WriteToLogFile("Error In SensexBroadcast MessageProcess : " + ex.Message);
            }
        }
    }
}
