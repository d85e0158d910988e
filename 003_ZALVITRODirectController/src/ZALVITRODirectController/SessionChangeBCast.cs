/*
 * Decodes a session change broadcast, which consists of a single fixed header with no repeated
 * records. Each field is read in wire order from one running offset into fields of
 * SessionChangeBCastBase, with CurrentSession among them. Nothing is sent from here; the decoded
 * values simply stay on the instance for the caller to read. Any exception is logged, and the
 * fields read before it keep their new values.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
   /// <summary>
   /// All the fields assigned here are declared on SessionChangeBCastBase.
   /// </summary>
   internal class SessionChangeBCast : SessionChangeBCastBase
    {
       /// <summary>
       /// Each call overwrites the previous message's values field by field.
       /// </summary>
       public override void MessageProcess(byte[] pobjBytes)
       {
           try
           {
               // Byte offset, declared inside the try block; it starts at zero for every message.
               Int32 iStartIndex = 0;
               //1.	Message Type Long LONG Native 
               MessageType = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //2	Reserved Field  LONG LONG
               ReservedField = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //3.	Reserved Field1  LONG LONG
               ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //4.	Reserved Field2  USHORT UNSIGNED SHORT
               ReservedField2 = (UInt16)BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               // The reserved field is read as a signed short and cast to UInt16, then the offset
               // advances by the size returned for "USHORT".
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("USHORT");
               //5.	Zalvitro Hour Field32 MHOUR SHORT
               Hour = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //6	Zalvitro Minute Field33  MMIN SHORT
               Minute = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //7	Zalvitro Second Field34  MSEC SHORT
               Second = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //8.	Zalvitro Millisec Field35  MTSEC SHORT
               MilliSecond = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

               //9.	Reserved Field3  SHORT SHORT
               ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //10.	Reserved Field4  SHORT SHORT
               ReservedField4 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //11.	Reserved Field5  SHORT SHORT
               ReservedField5 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //12.	Reserved Field6  SHORT SHORT
               ReservedField6 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //13.	Current Session  SHORT SHORT
               CurrentSession = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
               // CurrentSession is the only non-reserved value after the time fields, and it sits
               // after four reserved shorts.
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
               //14.	Reserved Field7  LONG LONG
               ReservedField7 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");
               //15.	Reserved Field8  CHAR CHAR
               ReservedField8 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
               //16.	Reserved Field9  CHAR CHAR
               ReservedField9 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");
               //17.	Reserved Field10  CHAR[2] CHAR[2]
               ReservedField10 = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 2);
               // After this advance, the offset sits just past the last header field; no further
               // bytes are read.
               iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);
               
           }
           catch (Exception ex)
           {
               // Only the exception message is logged, and no flag records that the parse was
               // incomplete.
               Global.WriteToLogFile("Error while SessionChangeBCast MessageProcess : " + ex.Message);
           }       
       }
    }
}
