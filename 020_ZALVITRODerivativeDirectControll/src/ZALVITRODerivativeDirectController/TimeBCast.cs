/*
 * Decodes a time broadcast from a byte buffer into fixed fields on the base class, reading each
 * field in wire order with an advancing offset. Unlike the open/close price message, it has no
 * repeated records and forwards nothing; it only fills properties. Errors are logged and
 * swallowed. The file also declares two enums that pin numeric codes to message kinds and
 * trading-session states.
 */
using System;
using DirectMessageController;

namespace ZALVITRODerivativeDirectController
{
    class TimeBCast : TimeBCastBase
    {
        public override void MessageProcess(byte[] pobjBytes)
        {
            try
            {
                Int32 PointerPosition = 0;

                // Set before any read, so Source and Market hold these values even if decoding
                // later fails.
                Source = 1;
                Market = 2;

                MessageType = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = DerBinaryFormatter.GetNativeLong(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("LONG");

                // The signed read is cast to UInt16, which keeps the bit pattern in the default
                // unchecked context; for example, -1 becomes 65535.
                ReservedField2 = (UInt16)DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("USHORT");

                // Hour, Minute, Second and MilliSecond are four consecutive shorts, the same order
                // as the open/close price header.
                Hour = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                MilliSecond = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField3 = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField4 = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                // This third reserved short sits where the open/close price message reads its
                // record count.
                ReservedField5 = DerBinaryFormatter.GetNativeShort(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReservedField6 = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                ReservedField7 = DerBinaryFormatter.GetNativeChar(pobjBytes, PointerPosition);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR");

                // Reads a two-character string; the advance uses the counted overload with 2, so
                // the offset moves past exactly what was read.
                ReservedField8 = DerBinaryFormatter.GetNativeString(pobjBytes, PointerPosition, 2);
                PointerPosition += DerBinaryFormatter.GetNativeDataTypeSize("CHAR",2);
            }
            catch (Exception ex)
            {
                // Fields assigned before a failing read keep their new values, and later fields
                // keep whatever they held before.
                Global.WriteToLogFile("Error while TimeBCast MessageProcess : " + ex.Message);
            }
        }
    }
}

/// <summary>
/// Every member has an explicit code, so reordering members changes no values, but editing a number
/// would.
/// </summary>
enum ZalvitroDerMessageType
{
    SpreadMarketPicture = 2021,
    MarketPicture = 2020,
    AuctionMarketPicture = 2017,
    OpenIntrest = 1949,
    OpenIntrestNFCast = 2015,
    TimeBcast = 2001,
}
/// <summary>
/// Backed by short to match a SHORT field. The codes have gaps (8, 9, 11, 14–40), and casting such
/// a number gives an unnamed enum value rather than an error.
/// </summary>
enum ZalvitroDerTradingSession : short
{
    StartOfDayORLogonSession = 0,
    OpeningSessionOROrderEntryForNormalAsWellAsSPOS = 1,
    OpeningSessionOROrderConfirmation = 2,
    Continuous = 3,
    Closing = 4,
    PostClosing = 5,
    EndOfDay = 6,
    MemberQuery = 7,
    EndOfSPOS = 10,
    MatchingForSPOS = 12,
    ContinuousForSPOS = 13,
    StartOfAuction = 41,
    OfferEntry = 42,
    AuctionMatching = 43,
    ReportDownload = 44,
    EndOfAuction = 45
}
