/*
 * Declares the fields of two index broadcasts, each filled from a packet by a subclass's
 * MessageProcess. The live one carries a session, an hour and a minute; the one after the close
 * has only a sequence number and the value.
 */
namespace DirectMessageController
{
    /// <summary>
    /// Index value broadcast.
    /// </summary>
    public abstract class IndexBCastBase : IMessageProcessor
    {
        public int MessageType;
        public short SequenceNo;
        public short TradingSession;
        public int IndexValue;
        public char Hour;
        public char Minute;
        public string Filler;

        public abstract void MessageProcess(byte[] pobjBytes);
    }

    /// <summary>
    /// Index value broadcast after the close.
    /// </summary>
    public abstract class PostClosingIndexBCastBase : IMessageProcessor
    {
        public int MessageType;
        public short SequenceNo;
        public short Filler;
        public int IndexValue;

        public abstract void MessageProcess(byte[] pobjBytes);
    }
}
