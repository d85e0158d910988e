/*
 * Contract for loggers: initialize, start, stop, then process timestamped messages.
 */
using System;
namespace Infrastructure
{
	public interface ILogger
	{
		void StartLogger(bool startForceFull);
		void StopLogger();
		void InitializeLogger(bool pblnErrorLoggingEnabled);
		void ProcessMessage(Tuple<bool, string, DateTime> m);
	}
}
