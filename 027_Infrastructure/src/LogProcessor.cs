namespace Infrastructure
{
	using System;
	using System.Collections.Concurrent;
	using System.Threading;
	/// <summary>
	/// Queues the messages of Logger.WriteLog and hands them, in order, to the current logger on a
	/// background thread, so that writing a log line never waits for the file.
	/// </summary>
	public class LogProcessor
	{
		private readonly BlockingCollection<Tuple<bool, string, DateTime>> mobjQueue = new BlockingCollection<Tuple<bool, string, DateTime>>();
		private Thread mobjWorker;
		private static readonly LogProcessor SingletonInstance = new LogProcessor();

		private LogProcessor()
		{
		}

		public static LogProcessor GetInstance {
			get { return SingletonInstance; }
		}

		public ILogger CurrentLogger { get; set; }

		public int LoggerQueueSize()
		{
			return mobjQueue.Count;
		}

		public void StartLogger(bool startForceFull)
		{
			if (CurrentLogger == null)
				return;
			CurrentLogger.InitializeLogger(startForceFull);
			CurrentLogger.StartLogger(startForceFull);
			lock (mobjQueue) {
				if (mobjWorker == null) {
					mobjWorker = new Thread(ProcessQueue);
					mobjWorker.IsBackground = true;
					mobjWorker.Name = "LogProcessor";
					mobjWorker.Start();
				}
			}
		}

		public void StopLogger()
		{
			Flush();
			if (CurrentLogger != null)
				CurrentLogger.StopLogger();
		}

		public void WriteLog(string pstrMessage, bool pblnRaiseAlert)
		{
			if (CurrentLogger == null)
				return;
			Interlocked.Increment(ref mintPending);
			mobjQueue.Add(Tuple.Create(pblnRaiseAlert, pstrMessage ?? string.Empty, DateTime.Now));
		}

		/// <summary>Waits until every queued message has reached the logger.</summary>
		public void Flush()
		{
			while (mobjWorker != null && Volatile.Read(ref mintPending) > 0)
				Thread.Sleep(5);
		}

		private int mintPending;

		private void ProcessQueue()
		{
			foreach (var m in mobjQueue.GetConsumingEnumerable()) {
				try {
					CurrentLogger.ProcessMessage(m);
				} catch {
				}
				Interlocked.Decrement(ref mintPending);
			}
		}
	}
}
