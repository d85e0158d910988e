// Stand-in for the local SQL Server Express: the TDS data types of parameters as SqlClient sends
// them, and the column metadata and rows of a result as SqlClient reads them.
using System;
using System.IO;
using System.Text;

namespace SqlServerExpress
{
    /// <summary>
    /// Turns SqlClient's parameter encodings into .NET values and writes result sets back, with
    /// fewer types than SQL Server: time, datetimeoffset and other unlisted parameter types throw,
    /// and each column is sent in one fixed type per Kind.
    /// </summary>
    public enum Kind { Int1, Int2, Int4, Int8, Bit, Float, Decimal, DateTime, Text, Binary }

    public static class TdsValues
    {
        static readonly DateTime BASE_DATE = new DateTime(1900, 1, 1);
        static readonly byte[] COLLATION = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        /// <summary>One parameter's TYPE_INFO and value, as a plain .NET value (DBNull for null).</summary>
        public static object ReadParameter(BinaryReader pobjIn)
        {
            byte lbytType = pobjIn.ReadByte();
            switch (lbytType)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                    {
                        pobjIn.ReadByte();
                        int lintLength = pobjIn.ReadByte();
                        if (lintLength == 0) return DBNull.Value;
                        byte[] lbytValue = pobjIn.ReadBytes(lintLength);
                        switch (lbytType)
                        {
                            case 0x26: return lintLength == 1 ? lbytValue[0] : lintLength == 2 ? BitConverter.ToInt16(lbytValue, 0) : lintLength == 4 ? BitConverter.ToInt32(lbytValue, 0) : BitConverter.ToInt64(lbytValue, 0);
                            case 0x68: return lbytValue[0] != 0;
                            case 0x6D: return lintLength == 4 ? BitConverter.ToSingle(lbytValue, 0) : BitConverter.ToDouble(lbytValue, 0);
                            case 0x6E: return (lintLength == 4 ? BitConverter.ToInt32(lbytValue, 0) : ((long)BitConverter.ToInt32(lbytValue, 0) << 32) | BitConverter.ToUInt32(lbytValue, 4)) / 10000m;
                            case 0x24: return new Guid(lbytValue);
                            default:
                                return lintLength == 4
                                    ? BASE_DATE.AddDays(BitConverter.ToUInt16(lbytValue, 0)).AddMinutes(BitConverter.ToUInt16(lbytValue, 2))
                                    : BASE_DATE.AddDays(BitConverter.ToInt32(lbytValue, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(lbytValue, 4) / 0.3));
                        }
                    }
                case 0x6A: case 0x6C:
                    {
                        pobjIn.ReadByte(); pobjIn.ReadByte();
                        int lintScale = pobjIn.ReadByte();
                        int lintLength = pobjIn.ReadByte();
                        if (lintLength == 0) return DBNull.Value;
                        bool lblnPositive = pobjIn.ReadByte() == 1;
                        byte[] lbytValue = new byte[16];
                        pobjIn.ReadBytes(lintLength - 1).CopyTo(lbytValue, 0);
                        decimal ldecValue = new decimal(BitConverter.ToInt32(lbytValue, 0), BitConverter.ToInt32(lbytValue, 4), BitConverter.ToInt32(lbytValue, 8), !lblnPositive, (byte)lintScale);
                        return ldecValue;
                    }
                case 0x28:
                    {
                        if (pobjIn.ReadByte() == 0) return DBNull.Value;
                        byte[] lbytDays = pobjIn.ReadBytes(3);
                        return new DateTime(1, 1, 1).AddDays(lbytDays[0] | (lbytDays[1] << 8) | (lbytDays[2] << 16));
                    }
                case 0x2A:
                    {
                        int lintScale = pobjIn.ReadByte();
                        int lintLength = pobjIn.ReadByte();
                        if (lintLength == 0) return DBNull.Value;
                        byte[] lbytValue = new byte[8];
                        pobjIn.ReadBytes(lintLength - 3).CopyTo(lbytValue, 0);
                        byte[] lbytDays = pobjIn.ReadBytes(3);
                        long lngTicks = BitConverter.ToInt64(lbytValue, 0) * (long)Math.Pow(10, 7 - lintScale);
                        return new DateTime(1, 1, 1).AddDays(lbytDays[0] | (lbytDays[1] << 8) | (lbytDays[2] << 16)).AddTicks(lngTicks);
                    }
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
                    {
                        bool lblnText = lbytType != 0xA5 && lbytType != 0xAD;
                        int lintMax = pobjIn.ReadUInt16();
                        if (lblnText) pobjIn.ReadBytes(5);
                        byte[] lbytValue;
                        if (lintMax == 0xFFFF)
                        {
                            lbytValue = ReadPlp(pobjIn);
                        }
                        else
                        {
                            int lintLength = pobjIn.ReadUInt16();
                            lbytValue = lintLength == 0xFFFF ? null : pobjIn.ReadBytes(lintLength);
                        }
                        if (lbytValue == null) return DBNull.Value;
                        if (!lblnText) return lbytValue;
                        // varchar and text values are decoded with Encoding.Default, not with the
                        // code page of the collation sent with the value, as SQL Server does.
                        return lbytType == 0xE7 || lbytType == 0xEF ? Encoding.Unicode.GetString(lbytValue) : Encoding.Default.GetString(lbytValue);
                    }
                case 0x63: case 0x23: case 0x22:
                    {
                        pobjIn.ReadInt32();
                        if (lbytType != 0x22) pobjIn.ReadBytes(5);
                        int lintLength = pobjIn.ReadInt32();
                        if (lintLength == -1) return DBNull.Value;
                        byte[] lbytValue = pobjIn.ReadBytes(lintLength);
                        return lbytType == 0x63 ? Encoding.Unicode.GetString(lbytValue) : lbytType == 0x23 ? (object)Encoding.Default.GetString(lbytValue) : lbytValue;
                    }
                default:
                    throw new NotSupportedException("Parameter type 0x" + lbytType.ToString("X2") + " is not supported.");
            }
        }

        static byte[] ReadPlp(BinaryReader pobjIn)
        {
            if (pobjIn.ReadUInt64() == ulong.MaxValue) return null;
            MemoryStream lobjValue = new MemoryStream();
            int lintChunk;
            while ((lintChunk = pobjIn.ReadInt32()) > 0) lobjValue.Write(pobjIn.ReadBytes(lintChunk), 0, lintChunk);
            return lobjValue.ToArray();
        }

        /// <summary>COLMETADATA and one ROW per row; text and binary as nvarchar(max) and varbinary(max).</summary>
        public static void WriteRows(MemoryStream pobjOut, Result pobjResult)
        {
            pobjOut.WriteByte(0x81);
            TdsSession.WriteUShort(pobjOut, pobjResult.Columns.Count);
            foreach (Column lobjColumn in pobjResult.Columns)
            {
                pobjOut.Write(new byte[4], 0, 4);
                // Every column is marked nullable with user type 0 whatever its source, whereas
                // SQL Server sends each column's real nullability.
                TdsSession.WriteUShort(pobjOut, 0x0001);
                switch (lobjColumn.Kind)
                {
                    case Kind.Int1: pobjOut.WriteByte(0x26); pobjOut.WriteByte(1); break;
                    case Kind.Int2: pobjOut.WriteByte(0x26); pobjOut.WriteByte(2); break;
                    case Kind.Int4: pobjOut.WriteByte(0x26); pobjOut.WriteByte(4); break;
                    case Kind.Int8: pobjOut.WriteByte(0x26); pobjOut.WriteByte(8); break;
                    case Kind.Bit: pobjOut.WriteByte(0x68); pobjOut.WriteByte(1); break;
                    case Kind.Float: pobjOut.WriteByte(0x6D); pobjOut.WriteByte(8); break;
                    // Decimal is always declared with precision 38, and DateTime always as the
                    // 8-byte datetime, not with the column's own precision or type.
                    case Kind.Decimal: pobjOut.WriteByte(0x6A); pobjOut.WriteByte(17); pobjOut.WriteByte(38); pobjOut.WriteByte((byte)lobjColumn.Scale); break;
                    case Kind.DateTime: pobjOut.WriteByte(0x6F); pobjOut.WriteByte(8); break;
                    case Kind.Text: pobjOut.WriteByte(0xE7); TdsSession.WriteUShort(pobjOut, 0xFFFF); pobjOut.Write(COLLATION, 0, 5); break;
                    default: pobjOut.WriteByte(0xA5); TdsSession.WriteUShort(pobjOut, 0xFFFF); break;
                }
                byte[] lbytName = Encoding.Unicode.GetBytes(lobjColumn.Name);
                pobjOut.WriteByte((byte)lobjColumn.Name.Length);
                pobjOut.Write(lbytName, 0, lbytName.Length);
            }
            foreach (object[] lobjRow in pobjResult.Rows)
            {
                pobjOut.WriteByte(0xD1);
                for (int i = 0; i < lobjRow.Length; i++) WriteValue(pobjOut, pobjResult.Columns[i], lobjRow[i]);
            }
        }

        static void WriteValue(MemoryStream pobjOut, Column pobjColumn, object pobjValue)
        {
            bool lblnNull = pobjValue == null || pobjValue is DBNull;
            byte[] lbytValue = null;
            if (!lblnNull)
            {
                switch (pobjColumn.Kind)
                {
                    case Kind.Int1: lbytValue = new[] { (byte)Convert.ToInt64(pobjValue) }; break;
                    case Kind.Int2: lbytValue = BitConverter.GetBytes((short)Convert.ToInt64(pobjValue)); break;
                    case Kind.Int4: lbytValue = BitConverter.GetBytes((int)Convert.ToInt64(pobjValue)); break;
                    case Kind.Int8: lbytValue = BitConverter.GetBytes(Convert.ToInt64(pobjValue)); break;
                    case Kind.Bit: lbytValue = new[] { (byte)(Convert.ToInt64(pobjValue) != 0 ? 1 : 0) }; break;
                    case Kind.Float: lbytValue = BitConverter.GetBytes(Convert.ToDouble(pobjValue)); break;
                    case Kind.Decimal:
                        {
                            decimal ldecValue = decimal.Truncate(Math.Round(Convert.ToDecimal(pobjValue), pobjColumn.Scale) * (decimal)Math.Pow(10, pobjColumn.Scale));
                            int[] lintBits = decimal.GetBits(ldecValue);
                            lbytValue = new byte[17];
                            lbytValue[0] = (byte)(ldecValue < 0 ? 0 : 1);
                            for (int i = 0; i < 3; i++) BitConverter.GetBytes(lintBits[i]).CopyTo(lbytValue, 1 + 4 * i);
                            break;
                        }
                    case Kind.DateTime:
                        {
                            DateTime ldtmValue = (DateTime)pobjValue;
                            lbytValue = new byte[8];
                            BitConverter.GetBytes((int)(ldtmValue.Date - BASE_DATE).TotalDays).CopyTo(lbytValue, 0);
                            BitConverter.GetBytes((uint)Math.Round(ldtmValue.TimeOfDay.TotalMilliseconds * 0.3)).CopyTo(lbytValue, 4);
                            break;
                        }
                }
            }
            if (pobjColumn.Kind == Kind.Text || pobjColumn.Kind == Kind.Binary)
            {
                if (lblnNull) { pobjOut.Write(BitConverter.GetBytes(ulong.MaxValue), 0, 8); return; }
                lbytValue = pobjValue as byte[] ?? Encoding.Unicode.GetBytes(Convert.ToString(pobjValue, System.Globalization.CultureInfo.InvariantCulture));
                pobjOut.Write(BitConverter.GetBytes((ulong)lbytValue.Length), 0, 8);
                if (lbytValue.Length > 0)
                {
                    pobjOut.Write(BitConverter.GetBytes(lbytValue.Length), 0, 4);
                    pobjOut.Write(lbytValue, 0, lbytValue.Length);
                }
                pobjOut.Write(new byte[4], 0, 4);
                return;
            }
            if (lblnNull) { pobjOut.WriteByte(0); return; }
            pobjOut.WriteByte((byte)lbytValue.Length);
            pobjOut.Write(lbytValue, 0, lbytValue.Length);
        }
    }
}
