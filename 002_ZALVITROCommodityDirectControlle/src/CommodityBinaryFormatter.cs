/*
 * Reads fixed-width fields out of a received byte buffer at an offset the caller gives. Multi-byte
 * fields are reversed in place first when twiddling is on and the sender's byte order differs from
 * this machine's. Callers read a field, then add GetNativeDataTypeSize of that field's type to
 * their own read pointer, so sizes and readers must agree. The three static flags are the only
 * shared state. Because the swap changes the caller's array, each multi-byte field should be read
 * once: a second read at the same offset reverses it back.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Diagnostics;

/// <summary>
/// Description     : To have all Binary Operation in one place.
/// </summary>
static class CommodityBinaryFormatter
{
    #region DataMember.
    //0 to make the default assignment to True at class load time
    public static bool IS_TwiddlingRequired = true;
    //1 to make the default assignment to True at class load time.
    public static bool IS_SenderLittleEndian = true;
    /// <summary>
    /// This field has no initializer, so it is false until some code assigns it; while it is false
    /// and the sender flag stays true, every multi-byte read is byte-swapped when twiddling is
    /// enabled.
    /// </summary>
    public static bool IS_CurrentMachineLittleEndian;
    #endregion

    #region Functionality.

    #region DecompressionFactor.
    /// <summary>
    /// Convert.ToChar on a byte maps 0–255 to the same code point, and a single byte never needs
    /// swapping.
    /// </summary>
    public static char GetNativeChar(byte[] pobjByte, int pintStartIndex)
    {
        return (Convert.ToChar(pobjByte[pintStartIndex]));
    }
    #endregion
    #region DecompressionFactor.
    /// <summary>
    /// The byte is widened to short, so the result is always in 0–255.
    /// </summary>
    public static short GetNativeByte(byte[] pobjByte, int pintStartIndex)
    {
        return (pobjByte[pintStartIndex]);
    }
    #endregion

    /// <summary>
    /// Copies pintBytesToRead bytes starting at pintStartIndex, skipping control characters. A
    /// NUL-padded field shrinks, for example 'A','B',0,0 gives "AB", and an all-NUL field gives an
    /// empty string. The caller must still advance by the full field width, not by the string
    /// length.
    /// </summary>
    public static string GetNativeString(byte[] pobjByte, int pintStartIndex, int pintBytesToRead)
    {
        List<char> lobjCharList = new List<char>();
        for (int i = pintStartIndex; i < pintStartIndex + pintBytesToRead; i++)
        {
            if (Char.IsControl(Convert.ToChar(pobjByte[i])) == false) // This condition for handling Symbol Name with junk character comes along with Feed data  [For POSTCL (value is \0) in product column of SPOSEOD_20130917.log file ] .
            {
                lobjCharList.Add(Convert.ToChar(pobjByte[i]));
            }
        }
        return (new string(lobjCharList.ToArray()));
    }

    /// <summary>
    /// Reads 4 bytes as a signed Int32, after reversing them in place when the byte orders differ.
    /// </summary>
    public static int GetNativeLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
        {
            Array.Reverse(pobjByte, pintStartIndex, 4);
        }
        return (BitConverter.ToInt32(pobjByte, pintStartIndex));
    }

    /// <summary>
    /// Same as GetNativeLong, but the 4 bytes are read as an unsigned 32-bit value.
    /// </summary>
    public static uint GetNativeUnsignedLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 4);
        return (BitConverter.ToUInt32(pobjByte, pintStartIndex));
    }

    /// <summary>
    /// Reverses and reads 8 bytes, so the buffer needs at least pintStartIndex + 8 bytes.
    /// </summary>
    public static long GetNativeLongLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 8);
        return (BitConverter.ToInt64(pobjByte, pintStartIndex));
    }

    /// <summary>
    /// Reads a signed 16-bit value; the 2-byte swap follows the same flag rule as the wider
    /// readers.
    /// </summary>
    public static short GetNativeShort(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 2);
        return (BitConverter.ToInt16(pobjByte, pintStartIndex));
    }

    /// <summary>
    /// Reads an unsigned 16-bit value, so wire values 0–65535 keep their full range.
    /// </summary>
    public static ushort GetNativeUnsignedShort(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            Array.Reverse(pobjByte, pintStartIndex, 2);
        return (BitConverter.ToUInt16(pobjByte, pintStartIndex));
    }

    #region GetNativeDataTypeSize()
    /// <summary>
    /// The names are exact, case-sensitive matches. UNSIGNEDSHORT and USHORT are both 2 bytes. Any
    /// other name is traced and then throws InvalidOperationException, which stops a parser instead
    /// of letting it advance by a wrong width.
    /// </summary>
    public static short GetNativeDataTypeSize(string pstrNativeDataType)
    {
        if (pstrNativeDataType == "CHAR")
            return (1);
        else if (pstrNativeDataType == "LONG")
            return (4);
        else if (pstrNativeDataType == "UNSIGNEDLONG")
            return (4);
        else if (pstrNativeDataType == "LONGLONG")
            return (8);
        else if (pstrNativeDataType == "SHORT")
            return (2);
        else if (pstrNativeDataType == "UNSIGNEDSHORT")
            return (2);
        else if (pstrNativeDataType == "USHORT")
            return (2);
        else
        {
            Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }
    }
    #endregion
    #region GetNativeDataTypeSize()
    /// <summary>
    /// When the string keyword datatype has no length declared in it.
    /// </summary>
    /// <param name="pstrNativeDataType"></param>
    /// <param name="pintSize"></param>
    /// <returns></returns>
    public static short GetNativeDataTypeSize(string pstrNativeDataType, short pintSize)
    {
        // Only CHAR uses pintSize, and only when it is above 1: ("CHAR",4) gives 4, ("CHAR",0) or
        // ("CHAR",1) gives 1. Every other type ignores pintSize and returns its fixed width.
        if (pstrNativeDataType == "CHAR" && pintSize > 1)
            return (pintSize);
        else if (pstrNativeDataType == "CHAR")
            return (1);
        else if (pstrNativeDataType == "LONG")
            return (4);
        else if (pstrNativeDataType == "UNSIGNEDLONG")
            return (4);
        else if (pstrNativeDataType == "LONGLONG")
            return (8);
        else if (pstrNativeDataType == "SHORT")
            return (2);
        else if (pstrNativeDataType == "UNSIGNEDSHORT")
            return (2);
        else if (pstrNativeDataType == "USHORT")
            return (2);
        else
        {
            Trace.WriteLine("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " + pstrNativeDataType);
        }
    }
    #endregion
    #region DecompressionFactor.
    /// <summary>
    /// Decodes a value that is either a 2-byte delta or a marker followed by a full 4-byte value,
    /// and moves the caller's pointer through the ref parameter. If the short equals 32767, the
    /// pointer advances 6 and the Int32 after the marker is returned. Otherwise the pointer
    /// advances 2 and the short is added to pintValue; for example pintValue 1000 with a short of
    /// -5 gives 995. Any failure is logged and rethrown with only the message kept.
    /// </summary>
    public static int GetDecompressedNativeShortLong(byte[] pobjByte, ref int pintStartIndex, int pintValue)
    {
        try
        {
            if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
            {
                Array.Reverse(pobjByte, pintStartIndex, 2);
            }
            if (BitConverter.ToInt16(pobjByte, pintStartIndex) == Int16.MaxValue)
            {
                pintStartIndex = pintStartIndex + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                pintStartIndex = pintStartIndex + CommodityBinaryFormatter.GetNativeDataTypeSize("LONG");
                if (IS_TwiddlingRequired && IS_SenderLittleEndian != IS_CurrentMachineLittleEndian)
                {
                    // After advancing 6 bytes, pointer - 4 is the start of the Int32 that follows
                    // the 2-byte marker.
                    Array.Reverse(pobjByte, (pintStartIndex - 4), 4);
                }
                return (BitConverter.ToInt32(pobjByte, pintStartIndex - 4));
            }
            else
            {
                pintStartIndex = pintStartIndex + CommodityBinaryFormatter.GetNativeDataTypeSize("SHORT");
                // The values 32766 and -32766 are returned as they are rather than being added to
                // pintValue as a delta.
                if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 32766 || BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -32766)
                {
                    return (BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
                }
                return (pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
            }
        }
        catch (Exception Ex)
        {
            // Global comes from the controller's namespace.
            ZALVITROCommodityDirectController.Global.WriteToLogFile("Error in Decompression : " + Ex.Message);
            throw new Exception("Error in Decompression : " + Ex.Message);
        }
    }
    #endregion

    #endregion
}
