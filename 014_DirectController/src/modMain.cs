/*
 * Shared static settings plus a queued logging pipeline. WriteToLogFile stamps each message with
 * the time and enqueues it, and a background thread drains the queue every 20 ms into Trace. The
 * Trace listener writes to DirectTraceFile.txt in the application base directory and also receives
 * Console output. Messages are kept only between StartTracing and StopTracing, because outside
 * that window the queue is null and writes are dropped. Unhandled app-domain exceptions are
 * formatted and sent down the same path.
 */
using System;
using System.Net;
using System.Diagnostics;
using System.Text;
using ZALVITRODirectController;
using ZALVITRODerivativeDirectController;
using ZALVITROCurrencyDirectController;
using ZALVITROCommodityDirectController;
using System.IO;
using System.Threading;
using DirectController;
using System.Security.Cryptography;
using System.Collections.Concurrent;
using Global = DirectMessageController.Global;

public static class modMain
{
    #region Declarations

    /// <summary>
    /// In ASCII, character 124 is '|' and character 126 is '~'.
    /// </summary>
    public const char MessageSeprator = (char)124;
    public const char DataSeprator = (char)126;
    public static ServerSocket gobjServerSocket;
    public static IPAddress gobjBSEEQUDPIPAddressToListen;
    public static IPAddress gobjBSEEQUDPInterfaceIP;
    public static int gintBSEEQUDPPortToListen;
    public static IPAddress gobjZALVITRODerivativeUDPIPAddressToListen;
    public static IPAddress gobjZALVITRODerivativeUDPInterfaceIP;
    public static int gintZALVITRODerivativeUDPPortToListen;
    public static IPAddress gobjZALVITROCommodityUDPIPAddressToListen;
    public static IPAddress gobjZALVITROCommodityUDPInterfaceIP;
    public static int gintZALVITROCommodityUDPPortToListen;
    public static IPAddress gobjZALVITROCurrencyUDPIPAddressToListen;
    public static IPAddress gobjZALVITROCurrencyUDPInterfaceIP;
    public static int gintZALVITROCurrencyUDPPortToListen;
    public static IPAddress gobjZALVITRORepoUDPIPAddressToListen;
    public static IPAddress gobjZALVITRORepoUDPInterfaceIP;
    public static int gintZALVITRORepoUDPPortToListen;
    public static IPAddress gobjClientListenIP;
    public static int gintClientListenPort;
    public static bool gblnIsBSEEQ;
    public static bool gblnIsZALVITRODerivative;
    public static bool gblnIsZALVITROCommodity;
    public static bool gblnIsZALVITROCurrency;
    public static ZALVITRODirectController.ZALVITRODirectController gobjZALVITRODirectController;
    public static ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController gobjZALVITRODerivativeDirectController;
    public static ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController gobjZALVITROCurrencyDirectController;
    public static ZALVITROCommodityDirectController.ZALVITROCommodityDirectController gobjZALVITROCommodityDirectController;
    public static DirectController.ClientHandler gobjClientHandler;

    private static ConcurrentQueue<string> gobjLoggerQueue;
    public static Thread gobjLoggerThread;
    public static bool gblnStopLogThread;
    #endregion

    /// <summary>
    /// The handler is removed before it is added, so repeated calls leave exactly one subscription.
    /// </summary>
    internal static void HandleUnhandledExceptions()
    {
        // Add the event handler for handling non-UI thread exceptions to the event.
        AppDomain.CurrentDomain.UnhandledException -= CurrentDomain_UnhandledException;
        AppDomain.CurrentDomain.UnhandledException += CurrentDomain_UnhandledException;
    }

    /// <summary>
    /// Every exception field is read through null-conditional access, so a non-Exception object
    /// gives empty lines, except Source, which falls back to the object's string form.
    /// </summary>
    private static void CurrentDomain_UnhandledException(object sender, System.UnhandledExceptionEventArgs e)
    {
        var objStringBuilder = new StringBuilder();
        objStringBuilder.AppendLine("************Domain Exception*****************");
        objStringBuilder.AppendLine("**Time Of Exception**" + DateTime.Now.ToString() + "**");
        objStringBuilder.AppendLine("*******Exception Details**************");
        objStringBuilder.AppendLine("DomainUnHandledException : ");
        objStringBuilder.AppendLine("IsTerminating : " + e.IsTerminating);
        objStringBuilder.AppendLine("Source : " + ((e.ExceptionObject as Exception)?.Source ?? Convert.ToString(e.ExceptionObject)));
        objStringBuilder.AppendLine("Message : " + ((e.ExceptionObject as Exception)?.Message));
        // TargetSite can be null, for example when the exception was never thrown, and
        // ExceptionObject need not be an Exception.
        objStringBuilder.AppendLine("TargetSite.Name : " + ((e.ExceptionObject as Exception)?.TargetSite?.Name));
        objStringBuilder.AppendLine("StackTrace : " + ((e.ExceptionObject as Exception)?.StackTrace));
        objStringBuilder.AppendLine("**************************************");
        objStringBuilder.AppendLine("");
        objStringBuilder.AppendLine("");
        // The report only reaches the file if tracing is active and the logger thread dequeues it
        // before the process ends.
        WriteToLogFile(objStringBuilder.ToString());
    }
    #region Tracing

    private static string TRACE_FILE_NAME = "DirectTraceFile.txt";
    /// <summary>
    /// When this is false, WriteToLogFile drops every message and LoggerQueueSize always returns 0.
    /// </summary>
    private static bool RunInDebugMode = true;

    public static void StartTracing()
    {
        // Calling StopTracing first tears down any earlier logger thread, listener and LogWriter
        // subscription, so StartTracing can be called again.
        StopTracing();
        DeleteTraceFileIfExists();
        gblnStopLogThread = false;
        try
        {
            // The thread starts before the queue is assigned; if it reads a null queue,
            // ProcessLogEntry swallows the exception and retries after 20 ms.
            gobjLoggerThread = new Thread(ProcessLogEntry);
            gobjLoggerThread.Name = "LoggerThread";
            gobjLoggerThread.Priority = ThreadPriority.AboveNormal;
            gobjLoggerThread.Start();

            gobjLoggerQueue = new ConcurrentQueue<string>();
            // Removing before adding keeps a single WriteToLogFile subscription on
            // Global.LogWriter.
            Global.LogWriter -= new Global.LogWriting(modMain.WriteToLogFile);
            Global.LogWriter += new Global.LogWriting(modMain.WriteToLogFile);

            TextWriterTraceListener objPrintTrace = new TextWriterTraceListener(AppDomain.CurrentDomain.BaseDirectory + "\\" + TRACE_FILE_NAME);
            // StopTracing looks the listener up by this name.
            objPrintTrace.Name = "StartTrace";
            Trace.Listeners.Add(objPrintTrace);
            Trace.AutoFlush = true;
            // Console writes now go to the trace file's writer as well.
            Console.SetOut(objPrintTrace.Writer);
        }
        catch (Exception exc)
        {
            WriteToLogFile("Error in StartTracing. Exception = " + exc.Message);
        }
    }

    public static void StopTracing()
    {
        try
        {
            // The flag is set before Abort, so the logger loop can also end by itself.
            gblnStopLogThread = true;
            try
            {
                if (gobjLoggerThread != null)
                {
                    gobjLoggerThread.Abort();
                    gobjLoggerThread = null;
                }
            }
            catch (Exception ex)
            {
                // This still enqueues, because the queue is only cleared after this block.
                WriteToLogFile("Forcefully Aborted LoggerThread from Stop Tracing Method. " + ex.Message);
            }
            //To remove queue from memory

            if (gobjLoggerQueue != null)
                gobjLoggerQueue = null;

            if (Trace.Listeners["StartTrace"] != null)
            {
                // Console is pointed back at standard output before the listener whose writer it
                // was using is closed.
                Console.SetOut(new StreamWriter(Console.OpenStandardOutput()) { AutoFlush = true });
                Trace.Listeners["StartTrace"].Close();
                // Clear removes every listener, not only "StartTrace".
                Trace.Listeners.Clear();
            }

            Global.LogWriter -= new Global.LogWriting(modMain.WriteToLogFile);
        }
        catch (Exception exc)
        {
            // If the queue has already been cleared, this message is dropped.
            WriteToLogFile("Error in StopTracing. Exception = " + exc.Message);
        }
    }

    /// <summary>
    /// An existing file is deleted; a missing one is created empty, so the listener starts from a
    /// fresh file.
    /// </summary>
    private static void DeleteTraceFileIfExists()
    {
        try
        {
            if (File.Exists(AppDomain.CurrentDomain.BaseDirectory + "\\" + TRACE_FILE_NAME))
            {
                File.Delete(AppDomain.CurrentDomain.BaseDirectory + "\\" + TRACE_FILE_NAME);
            }
            else
            {
                File.Create(AppDomain.CurrentDomain.BaseDirectory + "\\" + TRACE_FILE_NAME).Dispose();
            }
        }
        catch (Exception Exc)
        {
            WriteToLogFile("Error in DeleteTraceFileIfExists. Exception = " + Exc.Message);
        }
    }

    public static void WriteToLogFile(string pstrMessage)
    {
        if (!RunInDebugMode || gobjLoggerQueue == null)
        { return; }
        // The timestamp has six fractional-second digits and is followed by ten spaces, then the
        // message.
        gobjLoggerQueue.Enqueue(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.ffffff") + "          " + pstrMessage);
    }

    public static int LoggerQueueSize()
    {
        if (!RunInDebugMode || gobjLoggerQueue == null)
            return 0;
        // ConcurrentQueue.Count is a snapshot and may change right after it is read.
        return gobjLoggerQueue.Count;
    }

    /// <summary>
    /// The outer loop runs until gblnStopLogThread is set, and the inner loop drains all queued
    /// entries in FIFO order. Any exception is swallowed, so one bad entry or a null queue does not
    /// end the thread.
    /// </summary>
    private static void ProcessLogEntry(object pstrMessage)
    {
        while (!gblnStopLogThread)
        {
            try
            {
                while (gobjLoggerQueue.Count > 0)
                {
                    // Checking the flag mid-drain lets a stop take effect immediately, leaving the
                    // remaining entries unwritten.
                    if (gblnStopLogThread)
                    { break; }
                    try
                    {
                        String strMessage;
                        // If TryDequeue fails, strMessage stays null and is skipped below, as are
                        // whitespace-only messages.
                        gobjLoggerQueue.TryDequeue(out strMessage);
                        if (!String.IsNullOrWhiteSpace(strMessage))
                        { Trace.WriteLine(strMessage); }
                    }
                    catch
                    { }
                }
            }
            catch
            { }

            // The 20 ms pause keeps an empty queue from busy-spinning and sets the maximum delay
            // before a new entry is written.
            Thread.Sleep(20);
        }
    }

    #endregion
}
