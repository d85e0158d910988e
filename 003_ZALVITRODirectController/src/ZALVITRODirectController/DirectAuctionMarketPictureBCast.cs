/*
 * Parses an auction market picture broadcast out of a raw byte buffer. A fixed header of LONG,
 * SHORT and CHAR fields is read into the instance fields in wire order, and then NoOfRecs
 * instrument records follow. A single running offset, iStartIndex, carries the position from field
 * to field. Each plain read must therefore be followed by adding that field's native size, unless
 * the decompressing reader advances the offset itself. Any exception stops parsing and is logged,
 * and the header fields read before the failure keep their new values.
 */
using DirectMessageController;
using System;

namespace ZALVITRODirectController
{
    /// <summary>
    /// Callers hand a whole message to MessageProcess through the IMessageProcessor interface;
    /// every call overwrites the private header fields below.
    /// </summary>
    internal class DirectAuctionMarketPictureBCast : IMessageProcessor
    {
        int MessageType;
        int ReservedField1;
        int ReservedField2;
        UInt16 ReservedField3;
        Int16 Hour;
        Int16 Minute;
        Int16 Second;
        Int16 Millisecond;
        Int16 AuctionNumber;
        Int16 AuctionTradingSession;
        Int16 NoOfRecs;
        String NoticeNumber;
        Char Filler;
        /* I M P O R T A N T
         * 
         * 1.	Message Type Long LONG Native 
         * 2.	Reserved Field  LONG LONG
         * 3.	Reserved Field1  LONG LONG
         * 4.	Reserved Field2  UNSIGNEDSHORT native UNSIGNEDSHORT
         * 5.	Hour MHOUR SHORT
         * 6.	Minute  MMIN SHORT
         * 7.	Second  MSEC SHORT
         * 8.	Millisecond  MTSEC SHORT
         * 9.	AuctionNumber  SHORT SHORT 
         * 10.	AuctionTradingSession  SHORT SHORT 
         * 11.	NoOfRecs  SHORT SHORT 
         * 12.	NoticeNumber  CHAR[11] CHAR[11] 
         * 13.	Filler  CHAR CHAR   
         */


        class SubStructure
        {
            public int InstrumentCode;
            public int Filler1;
            public Int16 Filler2;
            public Int16 Filler3;
            public Char Filler4;
            public Char Filler5;
            public Char Filler6;
            public Char Filler7;
            public int Filler8;
            public int AuctionQty;
            public int CeilPrice;
            public int FloorPrice;
            public int CutofRate;
            public int LowestOfferedrate;
            public int CumulativeQty;

            /// <summary>
            /// Backing value for NoOfPricePoints; the setter keeps this count and the lengths of
            /// both price point arrays the same.
            /// </summary>
            Int16 mshtNoOfPricePoints;

            public Int16 NoOfPricePoints
            {
                get { return mshtNoOfPricePoints; }
                // Array.Resize allocates an array when the field is still null and copies existing
                // entries when it is not. New slots of these reference-type arrays start as null,
                // so each PricePoint must be created before it is used. A negative count makes
                // Array.Resize throw.
                set { mshtNoOfPricePoints = value; Array.Resize(ref this.BuyPricePoints, value); Array.Resize(ref this.SellPricePoints, value); }
            }

            /// <summary>
            /// Both arrays stay null until NoOfPricePoints is assigned; after that, each has
            /// exactly that many slots.
            /// </summary>
            public PricePoint[] BuyPricePoints;
            public PricePoint[] SellPricePoints;
        }

        class PricePoint
        {
            /// <summary>
            /// Per-level pair of a rate and a quantity; nothing in this class fills these fields.
            /// </summary>
            public int Likelycutoffrate;
            public int OfferQty;
        }

        public string TimeofBroadTick
        {
            // No zero padding is applied: Hour 9, Minute 5, Second 7 and Millisecond 30 give
            // "9:5:7.30".
            get { return this.Hour + ":" + this.Minute + ":" + this.Second + "." + this.Millisecond;  }
        }
        public void MessageProcess(byte[] pobjBytes)
        {
            // Byte offset into pobjBytes; every read below starts here and then moves it past the
            // bytes consumed.
            Int32 iStartIndex = 0;
            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReservedField2 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // The unsigned short reserved field is skipped without being read, but its size is
                // still added so that Hour is read from the correct offset.
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("UNSIGNEDSHORT");

                Hour = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Millisecond = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                AuctionNumber = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                AuctionTradingSession = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                NoOfRecs = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoticeNumber is a fixed 11-character field, so the offset moves by the size of
                // 11 CHARs, whatever length the returned string has.
                NoticeNumber = BinaryFormatter.GetNativeString(pobjBytes, iStartIndex, 11);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR", 11);

                // GetNativeChar's result is cast to Char before being stored in the header field.
                Filler = (Char) BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");



                SubStructure objSubStructure = null;

                // When NoOfRecs is zero or negative, the loop body never runs and only the header
                // is parsed.
                for (int index = 0; index < NoOfRecs; index++)
                {
                    // Each record gets a fresh SubStructure, so values from the previous record
                    // never leak into the next.
                    objSubStructure = new SubStructure();

                    objSubStructure.InstrumentCode = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Filler1 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.Filler2 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructure.Filler3 = BinaryFormatter.GetNativeShort(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    objSubStructure.Filler4 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Filler5 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Filler6 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Filler7 = BinaryFormatter.GetNativeChar(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    objSubStructure.Filler8 = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.AuctionQty = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    objSubStructure.CeilPrice = BinaryFormatter.GetNativeLong(pobjBytes, iStartIndex);
                    iStartIndex = iStartIndex + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // GetDecompressedNativeShortLong takes iStartIndex by ref and advances it
                    // itself, which is why no size addition follows. CeilPrice is passed as the
                    // base value, so CeilPrice must be read before these three rate fields.
                    objSubStructure.FloorPrice = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.CeilPrice);

                    objSubStructure.CutofRate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.CeilPrice);

                    objSubStructure.LowestOfferedrate = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.CeilPrice);

                    // The quantity field uses AuctionQty as its base value rather than CeilPrice,
                    // so AuctionQty must already have been read.
                    objSubStructure.CumulativeQty = BinaryFormatter.GetDecompressedNativeShortLong(pobjBytes, ref iStartIndex, objSubStructure.AuctionQty);
                }
            }
            catch (Exception ex)
            {
                // The log line carries only the exception message. Any records after the failing
                // one in this buffer are not parsed.
                Global.WriteToLogFile("Error While Fill Auction MarketWatch Message : " + ex.Message);
            }
        }
    }
}
