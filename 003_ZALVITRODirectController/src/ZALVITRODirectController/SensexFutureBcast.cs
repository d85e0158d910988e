/*
 * Decodes a Sensex future broadcast. A short header of message type, sequence number and record
 * count is followed by NoOfRecs fixed-size records. Each record is read with a running offset into
 * a new SensexFutureDetail, kept on the instance and forwarded to the global controller's sendData
 * as soon as it is parsed. Any exception is logged and ends processing.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
   internal class SensexFutureBcast : SensexFutureBCastBase
    {
       public override void MessageProcess(byte[] pobjBytes)
       {
           Int32 iStartIndex = 0;
           SensexFutureDetail objStSensexFutureDetail;

           try
           {
               //MessageType (Long) LONG LONG
               MessageType = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //SequenceNo (Short) Sequence No. of BCAST SHORT SHORT
               SequenceNo = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //NoOfRecs (Short) No. of Record in this packet SHORT SHORT
               NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               // Left null when the packet carries no records.
               objStSensexFutureDetail = null;
               // Zero or negative NoOfRecs sends nothing.
               for (int i = 0; i < NoOfRecs; i++)
               {
                   objStSensexFutureDetail = new SensexFutureDetail();
                   //SeriesId	Bigint	LONG LONG
                   objStSensexFutureDetail.SeriesId = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //LastTradedValue  This is complete rate LONG LONG
                   objStSensexFutureDetail.LastTradedValue = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //Difference  long LONG
                   objStSensexFutureDetail.Difference = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //ProductCode[20]  CHAR[20] CHAR[20]
                   objStSensexFutureDetail.ProductCode = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 20);
                   // ProductCode is a fixed 20-character field, so the offset moves by twenty CHAR
                   // sizes.
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 20);
                   //Flag  CHAR CHAR
                   objStSensexFutureDetail.Flag = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
                   //Filler  CHAR[3] CHAR[3]
                   objStSensexFutureDetail.Filler = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 3);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 3);

                   // The instance keeps the latest record; after the loop, it is the last one in
                   // the packet.
                   this.objSensexFutureDetail = objStSensexFutureDetail;

                   //update here
                   if (ZALVITRODirectController.gobjZALVITRODirectController != null)
                   {
                       // Each record is sent on its own, tagged with this type; when the global
                       // controller is null, records are parsed but not sent.
                       ZALVITRODirectController.gobjZALVITRODirectController.sendData(objStSensexFutureDetail, typeof(SensexFutureBcast));
                   }
               }
           }
           catch (Exception ex)
           {
               // Records sent before the failure are not recalled.
               Global.WriteToLogFile("Error while SensexFutureBcast MessageProcess : " + ex.Message);
           }
           
       }
    }
}
