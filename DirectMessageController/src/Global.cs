/*
 * Forwards each log message, prefixed with "DirectMessageController : ", to the LogWriter
 * subscribers; with none subscribed, the message is dropped.
 */
namespace DirectMessageController
{
    public static class Global
    {
        public delegate void LogWriting(string pstrMessage);
        public static event LogWriting LogWriter;

        public static void WriteToLogFile(string pstrMessage)
        {
            LogWriting lobjLogWriter = LogWriter;
            if (lobjLogWriter != null)
                lobjLogWriter("DirectMessageController : " + pstrMessage);
        }
    }
}
