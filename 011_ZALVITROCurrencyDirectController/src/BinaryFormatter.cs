using System;
using System.Collections.Generic;


/// <summary>
/// Reads fixed-size fields from exchange byte buffers and swaps byte order when the sender's order
/// differs from the machine's.
/// </summary>
static class BinaryFormatter
{
    #region Get Me
    #region Primitive Data Types

    /// <summary>
    /// Returns character value from byte array
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static char GetNativeChar(byte[] pobjByte, int pintStartIndex)
    {
        return (System.Convert.ToChar(pobjByte[pintStartIndex]));
    }

    public static Int16 GetNativeByte(byte[] pobjByte, int pintStartIndex)
    {
        return pobjByte[pintStartIndex];
    }

    /// <summary>
    /// Returns string value from byte array.
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <param name="pintBytesToRead"></param>
    /// <returns></returns>
    public static string GetNativeString(byte[] pobjByte, int pintStartIndex, int pintBytesToRead)
    {
        List<char> lstChar = new List<char>();
        for (int i = pintStartIndex; i < pintStartIndex + pintBytesToRead; i++)
        {
            // Control characters, including NUL padding, are skipped rather than ending the
            // string.
            if (!(Char.IsControl(System.Convert.ToChar(pobjByte[i])))) lstChar.Add(System.Convert.ToChar(pobjByte[i]));
        }

        return (new string(lstChar.ToArray()));
    }

    /// <summary>
    /// Returns integer value from byte array.
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static Int32 GetNativeLong(byte[] pobjByte, int pintStartIndex)
    {
        // Reversal changes the caller's buffer in place, so reading the same offset twice swaps it
        // back; each field must be read exactly once.
        if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))
        {
            Array.Reverse(pobjByte, pintStartIndex, 4);
        }
        // Throws when fewer than 4 bytes remain after the start index.
        return BitConverter.ToInt32(pobjByte, pintStartIndex);
    }

    /// <summary>
    /// Returns UInteger value from byte array.
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static UInt32 GetNativeUnsignedLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))
            Array.Reverse(pobjByte, pintStartIndex, 4);

        return BitConverter.ToUInt32(pobjByte, pintStartIndex);
    }

    /// <summary>
    /// Returns long value from byte array
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static Int64 GetNativeLongLong(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))
            Array.Reverse(pobjByte, pintStartIndex, 8);

        return BitConverter.ToInt64(pobjByte, pintStartIndex);
    }

    /// <summary>
    /// Returns UShort value from byte array
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static ushort GetNativeUnsignedShort(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))  Array.Reverse(pobjByte, pintStartIndex, 2);return BitConverter.ToUInt16(pobjByte, pintStartIndex);
    }

    /// <summary>
    /// Returns short value from byte array
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <returns></returns>
    public static short GetNativeShort(byte[] pobjByte, int pintStartIndex)
    {
        if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))  Array.Reverse(pobjByte, pintStartIndex, 2);return BitConverter.ToInt16(pobjByte, pintStartIndex);
    }

#endregion Primitive Data Types

#region Special Handling

    /// <summary>
    /// Return native Data MType Size
    /// </summary>
    /// <param name="pstrNativeDataType"></param>
    public static short GetNativeDataTypeSize(string pstrNativeDataType)
    {
        // Names must match exactly; any other name throws, and the message decoders then log the
        // error and stop.
        short shrtMyDataTypeSize;
        if (pstrNativeDataType == "CHAR") shrtMyDataTypeSize = 1;
        else if (pstrNativeDataType == "LONG") shrtMyDataTypeSize = 4;
        else if (pstrNativeDataType == "UNSIGNEDLONG") shrtMyDataTypeSize = 4;
        else if (pstrNativeDataType == "LONGLONG") shrtMyDataTypeSize = 8;
        else if (pstrNativeDataType == "SHORT") shrtMyDataTypeSize = 2;
        else if (pstrNativeDataType == "USHORT" ||
                 pstrNativeDataType == "UNSIGNEDSHORT") shrtMyDataTypeSize = 2;
        else
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " +
                                     pstrNativeDataType);

        return shrtMyDataTypeSize;
    }

    /// <summary>
    /// Return native Data MType Size
    /// </summary>
    /// <param name="pstrNativeDataType"></param>
    public static short GetNativeDataTypeSize(string pstrNativeDataType, short pintSize)
    {
        short shrtMyDataTypeSize;
        // For CHAR, a count above 1 is returned as the size, so ("CHAR", 11) gives 11; every other
        // type ignores the count.
        if ((pstrNativeDataType == "CHAR") && (pintSize > 1)) return pintSize;

        if (pstrNativeDataType == "CHAR") shrtMyDataTypeSize = 1;
        else if (pstrNativeDataType == "LONG") shrtMyDataTypeSize = 4;
        else if (pstrNativeDataType == "UNSIGNEDLONG") shrtMyDataTypeSize = 4;
        else if (pstrNativeDataType == "LONGLONG") shrtMyDataTypeSize = 8;
        else if (pstrNativeDataType == "SHORT") shrtMyDataTypeSize = 2;
        else if (pstrNativeDataType == "USHORT" ||
                 pstrNativeDataType == "UNSIGNEDSHORT") shrtMyDataTypeSize = 2;
        else
            throw new InvalidOperationException("Error in GetNativeDataTypeSize. New data type that is not handled in code.  " +
                                     pstrNativeDataType);

        return shrtMyDataTypeSize;
    }


    /// <summary>
    /// returns integer value from byte array to support short/long compression
    /// </summary>
    /// <param name="pobjByte"></param>
    /// <param name="pintStartIndex"></param>
    /// <param name="pintValue"></param>
    /// <returns></returns>
    public static int GetDecompressedNativeShortLong(byte[] pobjByte, ref int pintStartIndex, int pintValue)
    {
        try
        {
            // Net supports both little endian and big endian.
            // On Little endian machine, least-significiant-byte is assigned at lowest address in memory
            // On Big Endian machine, Most-signifant-byte is assigned at lowest address in memory
            // if BitConverter.IsLittleEndian = true, system will interpret bytes as little endian bytes AND vice-versa
            // Thus unnecessary if required, bytes converted to appropriate endian format.
            if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))
            {
                // This swap happens before the check for 32767, because the comparison needs the
                // value in machine byte order.
                Array.Reverse(pobjByte, pintStartIndex, 2);
            }

            // 1) If we receive 7FFF, then this is first value defined with LONG
            if ((bool)(BitConverter.ToInt16(pobjByte, pintStartIndex) == 32767))
            {
                // The index moves past both the escape value and the 4-byte value before the read,
                // which is why the read looks back by 4.
                pintStartIndex = pintStartIndex + GetNativeDataTypeSize("SHORT");
                pintStartIndex = pintStartIndex + GetNativeDataTypeSize("LONG");

                // On Little endian machine, least-significiant-byte is assigned at lowest address in memory
                // if BitConverter.IsLittleEndian = true, system will interpret bytes as little endian bytes.
                // else will reverse it to big endian
                if (IS_TwiddlingRequired && !(IS_SenderLittleEndian == IS_CurrentMachineLittleEndian))
                {
                    Array.Reverse(pobjByte, pintStartIndex - 4, 4);
                }
                return BitConverter.ToInt32(pobjByte, pintStartIndex - 4);
            }
            else  //  2) If we receive 7FFE, or 8002, then this is first value defined with SHORT, all subsequent values are treated as DELTA
            {
                pintStartIndex = pintStartIndex + GetNativeDataTypeSize("SHORT");

                // 3) If we receive 7FFE or 8002 then do not apply DELTA
                if (BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == 32766 || BitConverter.ToInt16(pobjByte, pintStartIndex - 2) == -32766)
                    return BitConverter.ToInt16(pobjByte, pintStartIndex - 2);

                else // 4) Otherwise apply DELTA
                    return (pintValue + BitConverter.ToInt16(pobjByte, pintStartIndex - 2));
            }
        }
        catch (Exception ex)
        {
            ZALVITROCurrencyDirectController.Global.WriteToLogFile("Error in Decompression : " + ex.Message);
            // Unlike the message decoders, the error is logged and then thrown again, so the
            // caller must handle it.
            throw new Exception("Error in Decompression : " + ex.Message);
        }
    }
    #endregion Special Handling
    #endregion Get Me

    public static bool IS_TwiddlingRequired = true;
    public static bool IS_SenderLittleEndian = true;

    /// <summary>
    /// Defaults to false unless set elsewhere, and with the sender little-endian that makes every
    /// read swap bytes.
    /// </summary>
    public static bool IS_CurrentMachineLittleEndian;
}
