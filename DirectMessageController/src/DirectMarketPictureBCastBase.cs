/*
 * Declares the fields of a market picture broadcast and leaves MessageProcess to a subclass that
 * fills them from a packet. A time header carries NoOfRecs, and each record is a SubStructure
 * whose NoOfPricePoints setter sizes its buy and sell PricePoint arrays. The message beans cast a
 * record to SubStructure and read up to five levels a side. Where a level is missing or null, they
 * use an empty PricePoint.
 */
using System;

namespace DirectMessageController
{
    /// <summary>
    /// Market picture broadcast: a header and NoOfRecs records, each with a trade summary and buy
    /// and sell depth of NoOfPricePoints levels.
    /// </summary>
    public abstract class DirectMarketPictureBCastBase : IMessageProcessor
    {
        public int MessageType;
        public int ReservedField1;
        public int ReservedField2;
        public short Hour;
        public short Minute;
        public short Second;
        public short Millisecond;
        public short ReservedField4;
        public short ReservedField5;
        public short NoOfRecs;
        public SubStructure objSubStructure;

        public abstract void MessageProcess(byte[] pobjBytes);

        public class SubStructure
        {
            public long InstrumentCode;
            public int NoofTrades;
            public int Volume;
            public int Value;
            public char TradeValueFlag;
            public char Trend;
            public char SixLakhFlag;
            public char ReservedField7;
            public short MarketType;
            public short SessionNo;
            /// <summary>
            /// The beans print these three chars as numbers joined by colons without padding, so 9,
            /// 5 and 7 give 9:5:7.
            /// </summary>
            public char LTP_Hour;
            public char LTP_Miniute;
            public char LTP_Second;
            public string LTP_MiliSecond;
            public string ReservedField8;
            public short ReservedField9;
            public long TimeStamp;
            /// <summary>
            /// With CloseRate 0 the beans report a net change of 0 and 0.00 percent. Otherwise LTP
            /// 10250 against CloseRate 10000 gives +250 and 2.50.
            /// </summary>
            public int CloseRate;
            public int LastTradeQty;
            public int LTP;
            public int OpenRate;
            public int PreviousCloseRate;
            public int HighRate;
            public int LowRate;
            public int ReservedField6;
            public int Indicative_Equilbrium_Price;
            public int Indicative_Equilbrium_Qty;
            public int TotalBidQty;
            public int TotalOfferQty;
            public int LowerCircuitLimit;
            public int UpperCircuitLimit;
            public int WeightedAverage;
            public int CommonCode;
            public int Source;
            public int Market;
            public int DecimalLocator;
            public int OpenInterestQty;
            public int OpenInterestValue;
            public int OpenInterestChange;
            public string Time;

            short mshtNoOfPricePoints;

            /// <summary>
            /// Setting the count resizes both depth arrays to that length.
            /// </summary>
            public short NoOfPricePoints
            {
                get { return mshtNoOfPricePoints; }
                // Array.Resize keeps existing levels up to the new length and adds null slots, so
                // setting 5 on empty arrays gives five nulls a side until they are filled. Setting
                // 0 empties both, and a negative count makes Array.Resize throw
                // ArgumentOutOfRangeException.
                set { mshtNoOfPricePoints = value; Array.Resize(ref this.BuyPricePoints, value); Array.Resize(ref this.SellPricePoints, value); }
            }

            public PricePoint[] BuyPricePoints = new PricePoint[0];
            public PricePoint[] SellPricePoints = new PricePoint[0];
        }

        public class PricePoint
        {
            public int BestBidRate;
            public int TotalBidQty;
            public int NoOfBid;
            public int Filler1;
        }
    }
}
