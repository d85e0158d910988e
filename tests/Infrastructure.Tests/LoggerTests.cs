using System;
using System.IO;
using System.Linq;
using Infrastructure;
using Xunit;

namespace Infrastructure.Tests
{
	// The logger is a process-wide singleton bound to Trace's listeners: its tests run in one class,
	// one after another, in a folder of their own.
	public class LoggerTests : IDisposable
	{
		private readonly string mstrOldDir = Directory.GetCurrentDirectory();
		private readonly string mstrDir = Path.Combine(Path.GetTempPath(), "logtest_" + Guid.NewGuid().ToString("N"));

		public LoggerTests()
		{
			Directory.CreateDirectory(mstrDir);
			Directory.SetCurrentDirectory(mstrDir);
			LogProcessor.GetInstance.CurrentLogger = TraceLogger.GetInstance;
		}

		public void Dispose()
		{
			LogProcessor.GetInstance.StopLogger();
			Directory.SetCurrentDirectory(mstrOldDir);
		}

		private string ReadLog(string pstrFolder, string pstrPrefix)
		{
			LogProcessor.GetInstance.Flush();
			var files = Directory.GetFiles(mstrDir, "*.lg", SearchOption.AllDirectories)
				.Where(f => f.Replace('\\', '/').Contains("LogFiles/" + pstrFolder + "/" + pstrPrefix)).ToArray();
			Assert.Single(files);
			using (var s = new FileStream(files[0], FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
			using (var r = new StreamReader(s))
				return r.ReadToEnd();
		}

		[Fact]
		public void ForcedStartWritesEveryMessageToTheNamedTraceFileInOrder()
		{
			TraceLogger.GetInstance.TRACE_FILE_NAME = "Trace";
			LogProcessor.GetInstance.StartLogger(true);
			Logger.WriteLog("first line\nsecond line");
			Logger.WriteLog("order > sent", true);
			string[] lines = ReadLog("Traces", "Trace_").Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);
			Assert.Equal(2, lines.Length);
			// Plain text is padded and its newlines become a tab that indents the continuation.
			Assert.Matches(@"^\d\d:\d\d:\d\d\.\d{6} {23}first line\t {34}second line$", lines[0]);
			// Text with '>' follows the time after one space, unchanged.
			Assert.Matches(@"^\d\d:\d\d:\d\d\.\d{6} order > sent$", lines[1]);
		}

		[Fact]
		public void NormalStartSendsOnlyAlertsToTheAlertFile()
		{
			LogProcessor.GetInstance.StartLogger(false);
			Logger.WriteLog("not an alert");
			Logger.WriteLog("an alert", true);
			string text = ReadLog("Alerts", "Alerts_");
			Assert.Contains("an alert", text);
			Assert.DoesNotContain("not an alert", text);
			Assert.False(Directory.GetFiles(mstrDir, "*.lg", SearchOption.AllDirectories).Any(f => f.Replace('\\', '/').Contains("/Traces/")));
		}
	}
}
