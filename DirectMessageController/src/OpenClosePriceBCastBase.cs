/*
 * Declares the fields of an open or close price broadcast for a subclass's MessageProcess to fill
 * from a packet. A header holds the time and the record count NoOfRecs, and each record pairs an
 * instrument code with one price and a Traded character.
 */
namespace DirectMessageController
{
    /// <summary>
    /// Open or close price broadcast: a header and NoOfRecs prices.
    /// </summary>
    public abstract class OpenClosePriceBCastBase : IMessageProcessor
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
        public short ReservedField4;
        public short NoOfRecs;
        public SubStructure objSubStructure;

        public abstract void MessageProcess(byte[] pobjBytes);

        public class SubStructure
        {
            public long InstrumentCode;
            public int Price;
            public char ReservedField5;
            public char Traded;
            public char ReservedField6;
            public char ReservedField7;
        }
    }
}
