namespace DirectMessageController
{
    /// <summary>
    /// A parser of one broadcast message type: reads the packet and hands each record on.
    /// </summary>
    public interface IMessageProcessor
    {
        void MessageProcess(byte[] pobjBytes);
    }
}
