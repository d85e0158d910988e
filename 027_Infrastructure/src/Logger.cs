/*
 * Static facade that passes each message and its alert flag to LogProcessor.GetInstance.
 */
namespace Infrastructure
{
	[System.Serializable()]
	public class Logger
	{
		public static void WriteLog(string pstrMessage)
		{
            // Defaults to no alert.
            WriteLog(pstrMessage, false);
		}
        public static void WriteLog(string pstrMessage, bool pblnRaiseAlert)
        {
            LogProcessor.GetInstance.WriteLog(pstrMessage, pblnRaiseAlert);
		}
	}
}
