/*
 * Declares the fields of an open interest broadcast that a subclass's MessageProcess fills from a
 * packet. A time header carries NoOfRecords, and each record is an OpenInterestDetail holding one
 * instrument's quantity, value and change.
 */
namespace DirectMessageController
{
    /// <summary>
    /// Open interest broadcast: a header and NoOfRecords details, one an instrument.
    /// </summary>
    public abstract class OpenIntrestBCastBase : IMessageProcessor
    {
        public int MessageType;
        public int ReserveField;
        public int ReserveField1;
        public ushort ReserveField2;
        public short Hours;
        public short Minute;
        public short Second;
        public short MiliSecond;
        public short ReserveField3;
        public short ReserveField4;
        public short NoOfRecords;
        public OpenInterestDetail stOpenInterestDetail;

        public abstract void MessageProcess(byte[] pobjBytes);

        public class OpenInterestDetail
        {
            /// <summary>
            /// The open interest bean sends InstrumentId as its token and reads CommonCode, Source
            /// and Market along with the three open interest figures. The reserved fields are not
            /// read there.
            /// </summary>
            public long InstrumentId;
            public int OpenInterestQty;
            public int OpenInterestValue;
            public int OpenInterestChange;
            public string ReservedField;
            public int ReservedField1;
            public short ReservedField2;
            public short ReservedField3;
            public char ReservedField4;
            public char ReservedField5;
            public string ReservedField6;
            public int CommonCode;
            public int Source;
            public int Market;
        }
    }
}
