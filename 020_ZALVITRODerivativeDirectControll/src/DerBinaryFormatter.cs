/*
 * Reads fixed-width fields out of a raw broadcast byte buffer at offsets the caller supplies,
 * turning them into .NET values: chars, text, 16-, 32- and 64-bit integers, and a compressed delta
 * format. Every multi-byte reader shares the three static flags. When twiddling is on and the
 * sender's byte order differs from the machine's, the reader reverses that field's bytes in the
 * caller's buffer before BitConverter reads them. Callers keep their own offset and advance it
 * with GetNativeDataTypeSize after each read. GetDecompressedNativeShortLong is the exception: it
 * advances the offset itself through its ref parameter.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ZALVITRODerivativeDirectController;

internal static class  DerBinaryFormatter
{

    /// <summary>
    /// When false, every reader skips byte reversal, whatever the two byte-order flags say.
    /// </summary>
    public static bool IS_TwiddlingRequired = true;
    public static bool IS_SenderLittleEndian = true;
    /// <summary>
    /// Holds the C# default of false unless it is assigned. Reversal happens only when it differs
    /// from IS_SenderLittleEndian while twiddling is on.
    /// </summary>
    public static bool IS_CurrentMachineLittleEndian;

    public static char GetNativeChar(byte[] pobjByte, int pintStartIndex)
    {
        // Maps one byte to the char with the same code (0 to 255). Byte order does not matter for
        // a single byte.
        return Convert.ToChar(pobjByte[pintStartIndex]);
    }
 
    public static Int16 GetNativeByte(byte[] pobjByte, int pintStartIndex)
    {
        // Widens one unsigned byte, so the result is always 0 to 255.
        return (Int16)pobjByte[pintStartIndex];
    }
 
    public static string GetNativeString(byte[] pobjByte, int pintStartIndex, int pintBytesToRead)
    {
        List<char> objChar = new List<char>();
        // Copies pintBytesToRead bytes as chars but drops control characters such as NUL padding.
        // The string can therefore be shorter than the field, and the caller still advances by the
        // full field width.
        for (int iCounter = pintStartIndex; iCounter < pintStartIndex + pintBytesToRead; iCounter++)
        {
            if (!Char.IsControl(Convert.ToChar(pobjByte[iCounter])))
                objChar.Add(Convert.ToChar(pobjByte[iCounter]));
        }

        return new string(objChar.ToArray());
    }

    public static Int32 GetNativeLong(byte[] pobjByte, int pintStartIndex)
    {

        // Array.Reverse swaps the four bytes inside the caller's buffer, so each field must be
        // read only once per buffer or its bytes would flip back.
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 4);
        }

        return BitConverter.ToInt32(pobjByte, pintStartIndex); 
    }
 
    public static UInt32 GetNativeUnsignedLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 4);

        return BitConverter.ToUInt32(pobjByte, pintStartIndex);        
    }

    public static Int64 GetNativeLongLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 8);

        return BitConverter.ToInt64(pobjByte, pintStartIndex);              
    }

    public static Int16 GetNativeShort(byte[] pobjByte, int pintStartIndex)
    {

        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 2);

        return BitConverter.ToInt16(pobjByte, pintStartIndex);
    }

    public static UInt16 GetNativeUnsignedShort(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 2);

        return BitConverter.ToUInt16(pobjByte, pintStartIndex);   

    }

    /// <summary>
    /// Maps a type name to its width in bytes so callers can step their offset past a field. An
    /// unknown name is traced and then throws.
    /// </summary>
    public static Int16 GetNativeDataTypeSize(string pstrNativeDataType)
    {

        if (pstrNativeDataType == "CHAR")
            return 1;
        if (pstrNativeDataType == "LONG")
            return 4;
        if (pstrNativeDataType == "UNSIGNEDLONG")
            return 4;
        if (pstrNativeDataType == "LONGLONG")
            return 8;
        if (pstrNativeDataType == "SHORT")
            return 2;
        if (pstrNativeDataType == "UNSIGNEDSHORT")
            return 2;
        if (pstrNativeDataType == "USHORT")
            return 2;

        System.Diagnostics.Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
    }

    /// <summary>
    /// Same table, except that a CHAR field wider than one byte returns pintSize. For example,
    /// ("CHAR", 3) gives 3, while ("CHAR", 1) or ("CHAR", 0) gives 1. Other types ignore pintSize,
    /// and this overload has no USHORT entry, so that name throws.
    /// </summary>
    public static Int16 GetNativeDataTypeSize(string pstrNativeDataType, Int16 pintSize)
    {
        if (pstrNativeDataType == "CHAR" && pintSize > 1)
            return pintSize;

        if (pstrNativeDataType == "CHAR")
            return 1;
        if (pstrNativeDataType == "LONG")
            return 4;
        if (pstrNativeDataType == "UNSIGNEDLONG")
            return 4;
        if (pstrNativeDataType == "LONGLONG")
            return 8;
        if (pstrNativeDataType == "SHORT")
            return 2;
        if (pstrNativeDataType == "UNSIGNEDSHORT")
            return 2;

        System.Diagnostics.Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
    }
    
    /// <summary>
    /// Decodes one value that is either a 2-byte delta from pintValue or, after an escape short, a
    /// full 4-byte value. It moves pintStartIndex past whatever it consumed.
    /// </summary>
    public static int GetDecompressedNativeShortLong(byte[] pobjByte, ref int pintStartIndex, int pintValue)
    {
        try
        {
            if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            {
                Array.Reverse(pobjByte, pintStartIndex, 2);
            }

            // 32767 is the escape value, meaning a full long follows the short. For example, 32767
            // followed by 250000 returns 250000 and advances the index by 6 (2 + 4).
            if (BitConverter.ToInt16(pobjByte, pintStartIndex) == (short)32767)
            {
                pintStartIndex += GetNativeDataTypeSize("SHORT");
                pintStartIndex += GetNativeDataTypeSize("LONG");

                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    // The index now points past the long, so the long starts 4 bytes back and is
                    // reversed there before it is read.
                    Array.Reverse(pobjByte, pintStartIndex - 4, 4);
                }
                return BitConverter.ToInt32(pobjByte, pintStartIndex - 4);
            }
            else
            {
                pintStartIndex += GetNativeDataTypeSize("SHORT");

                // The short was already reversed at the start, so rereading it at index - 2 gives
                // the same value. 32766 and -32766 are returned as they are, without adding
                // pintValue, so callers can test for them. Any other short is a delta: pintValue
                // 1000 and a short of -5 give 995, with the index advanced by 2.
                if ((BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 32766) || (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -32766))
                    return BitConverter.ToInt16(pobjByte, pintStartIndex - 2);
                else
                    return pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2);
            }
        }
        catch(Exception ex)
        {
            // A failure is logged and rethrown as a plain Exception that carries only the message,
            // so callers see the text but not the original exception type.
            Global.WriteToLogFile("Error in Decompression : " + ex.Message);
            throw new Exception("Error in Decompression : "+ex.Message);
        }
    }

}
