/*
 * Reads fixed-width fields from a received byte buffer at a caller-supplied offset, turning
 * multi-byte integers into native order and text into strings without control characters. Each
 * parser calls a GetNative* reader for a field, then advances its own index by
 * GetNativeDataTypeSize for the same type name, so the readers and the size table must agree on
 * widths. All readers share the three static flags, which decide whether bytes are reversed before
 * BitConverter reads them. The reversal happens in place in the caller's array, so each field must
 * be read only once per buffer; a second read at the same offset would see the bytes flipped back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;

internal static class BinaryFormatter
{
    /// <summary>
    /// When false, no reader reverses bytes, whatever the two byte-order flags say.
    /// </summary>
    public static bool IS_TwiddlingRequired = true;
    public static bool IS_SenderLittleEndian = true;//the sender on this app is Windows - Intel, Least Significant Byte First ie. Little Endian
    /// <summary>
    /// This flag has no initializer here, so it reads false until something assigns it; while the
    /// sender flag is true, that mismatch makes every multi-byte reader reverse its bytes.
    /// </summary>
    public static bool IS_CurrentMachineLittleEndian;

    /// <summary>
    /// Maps the one byte at the index to the char with the same code (0–255); a single byte needs
    /// no byte-order handling.
    /// </summary>
    public static char GetNativeChar(byte[] pobjByte, int pintStartIndex)
    {
       return Convert.ToChar(pobjByte[pintStartIndex]);
    }

    public static short GetNativeByte(byte[] pobjByte, int pintStartIndex)
    {
        return pobjByte[pintStartIndex];
    }

    /// <summary>
    /// Walks exactly pintBytesToRead bytes and drops control characters such as NUL padding, so the
    /// bytes 'A','B',0 give "AB". The result can be shorter than the field, while callers still
    /// advance by the full width.
    /// </summary>
    public static string GetNativeString(byte[] pobjByte, int pintStartIndex, int pintBytesToRead)
    {
        var lobjList = new List<char>();

        for (int i = pintStartIndex; i < pintStartIndex + pintBytesToRead; i++)
        {
            if(!Char.IsControl(Convert.ToChar(pobjByte[i])))
            {
                lobjList.Add(Convert.ToChar(pobjByte[i]));
            }
        }

        return new string(lobjList.ToArray());
    }

    /// <summary>
    /// Reads a 4-byte signed int after the shared reversal check, because BitConverter reads in the
    /// running machine's byte order.
    /// </summary>
    public static int GetNativeLong(byte[] pobjByte, int pintStartIndex)
    {
        //Perform twiddling if required
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 4);
        }

        return BitConverter.ToInt32(pobjByte, pintStartIndex);
    }

    public static uint GetNativeUnsignedLong(byte[] pobjByte, int pintStartIndex)
    {
        //Perform twiddling if required
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 4);
        }

        return BitConverter.ToUInt32(pobjByte, pintStartIndex);
    }
         
    public static long GetNativeLongLong(byte[] pobjByte, int pintStartIndex)
    {
        //Perform twiddling if required
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 8);
        }

        return BitConverter.ToInt64(pobjByte, pintStartIndex);
    }

    public static short GetNativeShort(byte[] pobjByte, int pintStartIndex)
    {
        //Perform twiddling if required
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 2);
        }

        return BitConverter.ToInt16(pobjByte, pintStartIndex);
    }

    public static ushort GetNativeUnsignedShort(byte[] pobjByte, int pintStartIndex)
    {
        //Perform twiddling if required
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 2);
        }

        return BitConverter.ToUInt16(pobjByte, pintStartIndex);
    }

    /// <summary>
    /// Maps a type name to its width in bytes. Names are compared case-sensitively, and an unknown
    /// name is traced and then thrown as InvalidOperationException.
    /// </summary>
    public static short GetNativeDataTypeSize(string pstrNativeDataType)
    {
       short intLength;

        if (pstrNativeDataType == "CHAR")
            intLength = 1;
        else if (pstrNativeDataType == "LONG")
            intLength = 4;
        else if (pstrNativeDataType == "UNSIGNEDLONG")
            intLength = 4;
        else if (pstrNativeDataType == "LONGLONG")
            intLength = 8;
        else if (pstrNativeDataType == "SHORT")
            intLength = 2;
        else if (pstrNativeDataType == "UNSIGNEDSHORT")
            intLength = 2;
        else if (pstrNativeDataType == "USHORT")
            intLength = 2;
        else
        {
            Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }

        return intLength;
    }

    /// <summary>
    /// Uses the same table, except that CHAR with pintSize above 1 returns pintSize (CHAR,7 gives
    /// 7) and CHAR with 1 or less gives 1. pintSize is ignored for other types, and this overload
    /// has no USHORT entry, so that name throws here.
    /// </summary>
    public static short GetNativeDataTypeSize(string pstrNativeDataType, short pintSize)
    {
        short intLength;

        if (pstrNativeDataType == "CHAR" && pintSize > 1)
            intLength = pintSize;
        else if (pstrNativeDataType == "CHAR")
            intLength = 1;
        else if (pstrNativeDataType == "LONG")
            intLength = 4;
        else if (pstrNativeDataType == "UNSIGNEDLONG")
            intLength = 4;
        else if (pstrNativeDataType == "LONGLONG")
            intLength = 8;
        else if (pstrNativeDataType == "SHORT")
            intLength = 2;
        else if (pstrNativeDataType == "UNSIGNEDSHORT")
            intLength = 2;
        else
        {
            Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }

        return intLength;
    }

    /// <param name="pobjByte">Byte value for decomression</param>
    /// <param name="pintStartIndex">ref:Startin index-this will be increment inside the function</param>
    /// <param name="pintValue">Previous value of that field</param>
    public static int GetDecompressedNativeShortLong(byte[] pobjByte, ref int pintStartIndex,int pintValue)
    {
        try
        {
            //Perform twiddling if required
            if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            {
                Array.Reverse(pobjByte, pintStartIndex, 2);
            }

            if (BitConverter.ToInt16(pobjByte, pintStartIndex) == 32767)
            {
                pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");
                pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                //Perform twiddling if required
                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    Array.Reverse(pobjByte, pintStartIndex - 4, 4);
                }

                // pintStartIndex now sits past the 4-byte int, so the int begins at pintStartIndex
                // - 4, the same offset the reversal above used.
                return BitConverter.ToInt32(pobjByte, pintStartIndex - 4);
            }

            pintStartIndex = pintStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

            // These checks and the final sum reread the 2 bytes just behind the advanced index,
            // which is the short already reversed and tested above.
            if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 32766 ||
                BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -32766)
            {
                return BitConverter.ToInt16(pobjByte, pintStartIndex - 2);
            }

            return pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2);
        }
        catch (Exception Ex)
        {
            // Any failure, including a read past the buffer end, is logged and rethrown as a plain
            // Exception carrying only the message; pintStartIndex may already have moved by then.
            ZALVITRODirectController.Global.WriteToLogFile("Error in Decompression : " + Ex.Message);
            throw new Exception("Error in Decompression : " + Ex.Message);
        }
    }
}
