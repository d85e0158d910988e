/*
 * Declares the fields of two index broadcasts, each left to a subclass's MessageProcess to fill
 * from a packet. The indices one has a time header and NoOfRecs SubStructure records with high,
 * low, open, close and value. The futures one has a sequence number and NoOfRecs series details.
 */
namespace DirectMessageController
{
    /// <summary>
    /// Indices broadcast: a header and NoOfRecs indices with their high, low, open, close and value.
    /// </summary>
    public abstract class SensexBCastBase : IMessageProcessor
    {
        public int MessageType;
        public int ReservedField;
        public int ReservedField1;
        public ushort ReservedField2;
        public short Hour;
        public short Minute;
        public short Seconds;
        public short MiliSeconds;
        public short ReservedField3;
        public short TradingSession;
        public short NoOfRecs;
        public SubStructure objSubStructure;

        public abstract void MessageProcess(byte[] pobjBytes);

        public class SubStructure
        {
            public string Time;
            public int IndexCode;
            public int IndexHigh;
            public int IndexLow;
            public int IndexOpen;
            /// <summary>
            /// With IndexClose 0 the index bean reports a change of 0 and 0.00 percent. Otherwise
            /// value 7250000 over close 7230000 gives a change of 20000 and 0.28 percent.
            /// </summary>
            public int IndexClose;
            public int IndexValue;
            /// <summary>
            /// The index bean sends IndexId, not IndexCode, and passes Time on as received.
            /// </summary>
            public string IndexId;
            public char ReservedField1;
            public char ReservedField2;
            public char ReservedField3;
            public string ReservedField4;
            public short ReservedField5;
            public short ReservedField6;
        }
    }

    /// <summary>
    /// Index futures broadcast: a header and NoOfRecs series.
    /// </summary>
    public abstract class SensexFutureBCastBase : IMessageProcessor
    {
        public int MessageType;
        public short SequenceNo;
        public short NoOfRecs;
        public SensexFutureDetail objSensexFutureDetail;

        public abstract void MessageProcess(byte[] pobjBytes);

        public class SensexFutureDetail
        {
            public int SeriesId;
            public int LastTradedValue;
            public int Difference;
            public string ProductCode;
            public char Flag;
            public string Filler;
        }
    }
}
