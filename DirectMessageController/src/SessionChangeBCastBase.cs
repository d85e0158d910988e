/*
 * Declares the fields of three broadcasts, each filled from a packet by a subclass's
 * MessageProcess. The first is a trading session change that carries CurrentSession after a time
 * header. The second is the exchange time with its Source and Market. The third is a set of
 * reference rates whose NoOfRecs records are SubStructure values of an underlying asset, a rate
 * and a date.
 */
namespace DirectMessageController
{
    /// <summary>
    /// Trading session change broadcast.
    /// </summary>
    public abstract class SessionChangeBCastBase : IMessageProcessor
    {
        public int MessageType;
        public int ReservedField;
        public int ReservedField1;
        public ushort ReservedField2;
        public short Hour;
        public short Minute;
        public short Second;
        public short MilliSecond;
        public short ReservedField3;
        public short ReservedField4;
        public short ReservedField5;
        public short ReservedField6;
        public short CurrentSession;
        public int ReservedField7;
        public char ReservedField8;
        public char ReservedField9;
        public string ReservedField10;

        public abstract void MessageProcess(byte[] pobjBytes);
    }

    /// <summary>
    /// Exchange time broadcast.
    /// </summary>
    public abstract class TimeBCastBase : IMessageProcessor
    {
        public int MessageType;
        public int ReservedField;
        public int ReservedField1;
        public ushort ReservedField2;
        /// <summary>
        /// The time bean prints Hour, Minute and Second with two digits each, so 9, 5 and 7 give
        /// 09:05:07, and sends Source and Market after them. MilliSecond is not printed.
        /// </summary>
        public short Hour;
        public short Minute;
        public short Second;
        public short MilliSecond;
        public short ReservedField3;
        public short ReservedField4;
        public short ReservedField5;
        public char ReservedField6;
        public char ReservedField7;
        public string ReservedField8;
        public int Source;
        public int Market;

        public abstract void MessageProcess(byte[] pobjBytes);
    }

    /// <summary>
    /// Reference rate broadcast: a header and NoOfRecs rates of underlying assets.
    /// </summary>
    public abstract class RBIReferenceRateBase : IMessageProcessor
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

        public abstract void MessageProcess(byte[] pobjBytes);

        public class SubStructure
        {
            public string Time;
            public int UnderlyingAssetID;
            /// <summary>
            /// The rate bean divides RBIRate by 10000 and prints four places in the invariant
            /// culture, so 834567 gives 83.4567. Time and Date pass through as strings.
            /// </summary>
            public int RBIRate;
            public short ReservedField1;
            public short ReservedField2;
            public char ReservedField3;
            public string Date;
        }
    }
}
