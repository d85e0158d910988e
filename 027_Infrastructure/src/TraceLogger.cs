/*
 * Writes messages through System.Diagnostics.Trace into two files under LogFiles in the current
 * directory: a Traces file for full logging and an Alerts file for flagged messages. One shared
 * instance is reached through GetInstance, and its methods are used through ILogger.
 * InitializeLogger reads settings, creates the folders and prunes old files before StartLogger
 * registers named listeners. ProcessMessage writes to whichever of those listeners exist, and
 * StopLogger closes them. The listeners live in the process-wide Trace.Listeners collection.
 */
namespace Infrastructure
{
	using System;
	using System.Configuration;
	using System.Diagnostics;
	using System.IO;
	using System.Linq;
	[System.Serializable()]
	public class TraceLogger : ILogger
	{
		public bool Logging;
		internal const string TRACE_NAME = "StartTrace";
		internal const string TRACE_NAME_ALert = "StartTrace_Alert";
		private bool IS_ErrorLoggingEnabled;
		/// <summary>
		/// Getter returns the stored name, or else builds a default from the current time on every
		/// read, so unset reads can differ from second to second. The setter treats its value as a
		/// base name: setting "Run" stores LogFiles\Traces\Run_dd-MM-yyyy HH_mm_ss.lg, relative to
		/// the current directory.
		/// </summary>
		public string TRACE_FILE_NAME {
			get { if (!string.IsNullOrWhiteSpace(_TRACE_File_NAME))  return _TRACE_File_NAME; else return OutputDirectoryName + "\\" + OutputErrorDirectoryName + "\\" + OutputErrorDirectoryName + "_" + DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg"; }
			set { _TRACE_File_NAME = OutputDirectoryName + "\\" + OutputErrorDirectoryName + "\\" + value + "_" + DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg"; }
		}
		private string _TRACE_File_NAME;

		private string TRACE_FILE_SIZE_CONFIG_NAME = "TraceFileSize";
		/// <summary>
		/// Kept when the TraceFileSize setting is missing or unreadable.
		/// </summary>
		private long TRACE_FILE_SIZE = 5000000L;
		/// <summary>
		/// Fixed when the single instance is built, so every start in the process reuses this
		/// Alerts file name.
		/// </summary>
		private string TRACE_FILE_NAME_ALERT = OutputDirectoryName + "\\" + OutputInteractiveDirectoryName + "\\" + OutputInteractiveDirectoryName + "_" + DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg";

		private string Spacer = "                       ";

		/// <summary>
		/// Private so only SingletonHelper creates the shared instance.
		/// </summary>
		private TraceLogger()
		{
		}

		public static TraceLogger GetInstance {
			get { return SingletonHelper.GetInstance; }
		}

		/// <summary>
		/// Must run before StartLogger, which reads the flag set here and writes into the folders
		/// created here.
		/// </summary>
		void ILogger.InitializeLogger(bool pblnErrorLoggingEnabled)
		{
			IS_ErrorLoggingEnabled = pblnErrorLoggingEnabled;
			ReadConfiguration();
			CreateOutputDirectories();
			DeleteOldLogs();
		}

		/// <summary>
		/// GetValue throws when the key is absent or unconvertible; the catch keeps the default.
		/// </summary>
		private void ReadConfiguration()
		{
            var appSettingsReader = new AppSettingsReader();
            try
            {
                TRACE_FILE_SIZE = Convert.ToInt64(appSettingsReader.GetValue(TRACE_FILE_SIZE_CONFIG_NAME, typeof(long)));
            }
            catch
            {
            }
		}

		private void CreateOutputDirectories()
		{
            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName))
			{
                Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName);
			}

            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputErrorDirectoryName))
			{
				Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputErrorDirectoryName);
			}

            if (!Directory.Exists(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputInteractiveDirectoryName))
			{
				Directory.CreateDirectory(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputInteractiveDirectoryName);
			}
		}
		/// <summary>
		/// Removes Traces files created five or more calendar days ago and Alerts files a month or
		/// more old, clearing attributes so read-only files can be deleted. Each folder has its own
		/// try, so a failure stops only the rest of that folder.
		/// </summary>
		private void DeleteOldLogs()
		{
			DirectoryInfo dirInfo = default(DirectoryInfo);
			try
			{
                if (Directory.Exists(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputErrorDirectoryName))
				{
                    dirInfo = new DirectoryInfo(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputErrorDirectoryName);
					// Compares dates only: on the 10th, a file created on the 5th is deleted.
					DateTime from_date = DateTime.Now.AddDays(-5);


					System.Collections.Generic.IEnumerable<System.IO.FileInfo> files = dirInfo.GetFiles();
					System.Collections.Generic.IEnumerable<string> filesLog = from file in files
					                                                          where file.CreationTime.Date <= from_date.Date
					                                                          select file.FullName;
					foreach (var file in filesLog) {
						string fileName = file;
                        File.SetAttributes(fileName, FileAttributes.Normal);
                        File.Delete(fileName);
					}
				}
			}
            catch (Exception)
            {
			}

			try
			{
                if (Directory.Exists(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputInteractiveDirectoryName))
				{
                    dirInfo = new DirectoryInfo(Directory.GetCurrentDirectory() + "\\" + OutputDirectoryName + "\\" + OutputInteractiveDirectoryName);
					DateTime from_date = DateTime.Now.AddMonths(-1);

					System.Collections.Generic.IEnumerable<System.IO.FileInfo> files = dirInfo.GetFiles();
					System.Collections.Generic.IEnumerable<string> filesLog = from file in files
					                                                          where file.CreationTime.Date <= from_date.Date
					                                                          select file.FullName;
					foreach (var file in filesLog) {
						string fileName = file;
                        File.SetAttributes(fileName, FileAttributes.Normal);
                        File.Delete(fileName);
					}

				}
			}
            catch (Exception)
            {
			}
		}

		/// <summary>
		/// Runs only when not yet logging or when forced. A normal start adds the Alerts listener
		/// and, if error logging is enabled, the Traces listener; a forced start adds only Traces.
		/// Errors are swallowed and Logging is still set, so nothing retries until StopLogger
		/// resets it.
		/// </summary>
		void ILogger.StartLogger(bool startForceFull)
		{
			if (!(Logging) | startForceFull) {

                try
                    {
					TextWriterTraceListener listener = null;
					if (!startForceFull) {
                        listener = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + TRACE_FILE_NAME_ALERT);
						listener.Name = TRACE_NAME_ALert;
						if (!Trace.Listeners.Contains(listener))
							Trace.Listeners.Add(listener);
						Trace.AutoFlush = true;
					}

					if (IS_ErrorLoggingEnabled || startForceFull) {
                        listener = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + TRACE_FILE_NAME);
						listener.Name = TRACE_NAME;
						// Checked by name so a repeated start adds no second Traces listener.
						if (Trace.Listeners[TRACE_NAME] == null)
							Trace.Listeners.Add(listener);
						Trace.AutoFlush = true;
					}
				} catch {
				}
				Logging = true;
			}
		}
		/// <summary>
		/// Clears every Trace listener, including ones added elsewhere; resetting Logging lets the
		/// next StartLogger rebuild them.
		/// </summary>
		void ILogger.StopLogger()
		{
			try {
				try {
					if ((Trace.Listeners[TRACE_NAME] != null))
						Trace.Listeners[TRACE_NAME].Close();
					if ((Trace.Listeners[TRACE_NAME_ALert] != null))
						Trace.Listeners[TRACE_NAME_ALert].Close();
					Trace.Listeners.Clear();
				} catch {
				}
				Logging = false;
			} catch {
			}
		}

		/// <summary>
		/// Item1 marks an alert, Item2 is the text, Item3 its time. Alerts also go to the Alerts
		/// listener; every message goes to Traces if present. Text containing "&gt;" follows the
		/// timestamp after one space; other text is padded by Spacer and each newline becomes an
		/// indented tab.
		/// </summary>
		void ILogger.ProcessMessage(Tuple<bool, string, DateTime> m)
		{
			if (m.Item1 && (Trace.Listeners[TRACE_NAME_ALert] != null)) {

				if (m.Item2.Contains(">"))
					Trace.Listeners[TRACE_NAME_ALert].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + " " + m.Item2);
				else
					Trace.Listeners[TRACE_NAME_ALert].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + Spacer + m.Item2.Replace("\n", "\t                                  "));
			}

			if ((Trace.Listeners[TRACE_NAME] != null)) {
				if (m.Item2.Contains(">"))
					Trace.Listeners[TRACE_NAME].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + " " + m.Item2);
				else
					Trace.Listeners[TRACE_NAME].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + Spacer + m.Item2.Replace("\n", "\t                                  "));
			}
			Trace.Flush();
		}

		private static string OutputDirectoryName = "LogFiles";
		private static string OutputErrorDirectoryName = "Traces";
		private static string OutputInteractiveDirectoryName = "Alerts";

        /// <summary>
        /// Its static initializer builds the instance once, on first use.
        /// </summary>
        [System.Serializable()]
        private class SingletonHelper {
            private static TraceLogger SingletonInstance = new TraceLogger();

            public static TraceLogger GetInstance {
                get { return SingletonInstance; }
            }
        }
    }
}
