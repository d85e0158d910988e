namespace DirectMessageController
{
    public static class Global
    {
        public delegate void LogWriting(string pstrMessage);
        public static event LogWriting LogWriter;

        public static void WriteToLogFile(string pstrMessage)
        {
            if (LogWriter != null)
                LogWriter("DirectMessageController : " + pstrMessage);
        }
    }
}
