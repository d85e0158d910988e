/*
 * Decodes an open interest broadcast: a fixed header followed by NoOfRecords per-instrument
 * records, read in wire order with one running offset. For each record, the quantity, value and
 * change are copied into an OIDetail and stored in OIDataCollection under the instrument id. The
 * market picture broadcast later reads that collection to attach open interest to the records it
 * sends. So the figures available there depend on this message having been processed first for
 * that instrument. Any exception stops parsing and is logged.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
   /// <summary>
   /// Header fields and stOpenInterestDetail come from OpenIntrestBCastBase.
   /// </summary>
   internal class OpenIntrestBCast : OpenIntrestBCastBase
    {
       public override void MessageProcess(byte[] pobjBytes)
       {
           // Byte offset that each read starts from and then advances past.
           Int32 iStartIndex = 0;

           try
           {
               //1.	Message Type Long LONG Native 
               MessageType = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //2	Reserved Field  LONG LONG
               ReserveField = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //3.	Reserved Field1  LONG LONG
               ReserveField1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //4.	Reserved Field2  USHORT UNSIGNED SHORT
               ReserveField2 = (UInt16)BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               // The signed short read is cast to UInt16, which in the default unchecked context
               // wraps negatives: -1 becomes 65535. The offset advances by the SHORT size.
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //5.	Zalvitro Hour Field32 MHOUR SHORT
               Hours = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //6	Zalvitro Minute Field33  MMIN SHORT
               Minute = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //7	Zalvitro Second Field34  MSEC SHORT
               Second = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //8.	Zalvitro Millisec Field35  MTSEC SHORT
               MiliSecond = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

               //9.	Reserved Field3  SHORT SHORT
               ReserveField3 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //10.	Reserved Field4  SHORT SHORT

               ReserveField4 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

               //11.	No Of Records  SHORT SHORT
               NoOfRecords = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

               // Cleared before the loop, so with zero records it stays null; otherwise it ends up
               // holding the last record parsed.
               stOpenInterestDetail = null;

               // A zero or negative NoOfRecords skips the loop and caches nothing.
               for (int i = 0; i < NoOfRecords; i++)
               {
                   #region fill for structure stOpenInterestDetail
                   //12.	ZALVITRO Security ID SECURITY_ID LONG
                   stOpenInterestDetail = new OpenInterestDetail();
                   // InstrumentId becomes the key in OIDataCollection; the market picture
                   // broadcast looks up its InstrumentCode against this key.
                   stOpenInterestDetail.InstrumentId = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //13.	Open Interest Quantity OPENINTERESTQTY LONG
                   stOpenInterestDetail.OpenInterestQty = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //14.Open Interest Value OPENINTERESTVALUE LONG
                   stOpenInterestDetail.OpenInterestValue = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
                   //15.	Open Interest Change OPENINTERESTCHANGE LONG
                   stOpenInterestDetail.OpenInterestChange = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                   //16.	Reserved Field CHAR[4] CHAR[4]
                   stOpenInterestDetail.ReservedField = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 4);
                   // A fixed 4-character field; the offset moves by four CHAR sizes regardless of
                   // what the string contains.
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 4);

                   //17.	Reserved Field1  LONG LONG
                   stOpenInterestDetail.ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                   //18.	Reserved Field2  SHORT SHORT
                   stOpenInterestDetail.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                   //19.	Reserved Field3  SHORT SHORT
                   stOpenInterestDetail.ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                   //20.	Reserved Field4  CHAR CHAR
                   stOpenInterestDetail.ReservedField4 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                   //21.	Reserved Field5  CHAR CHAR
                   stOpenInterestDetail.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                   //22.	Reserved Field6  CHAR[2] CHAR[2]
                   stOpenInterestDetail.ReservedField6 = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 2);
                   iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
                   #endregion

                   //24	Add in open interest details
                   OIDetail objOIDtl = new OIDetail();
                   // Only the three open interest figures are cached; the reserved fields are
                   // parsed but not passed on.
                   objOIDtl.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                   objOIDtl.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                   objOIDtl.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;
                   // Records are cached one by one as they are parsed, so the entries stored
                   // before an exception remain in the collection.
                   OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, objOIDtl);
               }
               
           }
           catch (Exception ex)
           {
               // Logs only the exception message; records after the failing one are not cached.
               Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + ex.Message);
           }
       }
    }
}
