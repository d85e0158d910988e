/*
 * Takes pipe-delimited client command strings, queues them, and on a dedicated worker thread
 * parses each one to turn subscriptions on or off in up to four controller instances held as
 * static fields on modMain. Enqueue is the producer side. The constructor starts the consumer
 * thread at once. That thread drains the ConcurrentQueue, hands each message to ProcessMessage,
 * and sleeps briefly before polling again. ProcessMessage picks a branch from the first field,
 * splits a list field into '~'-separated items and '^'-separated parts, and uses parts 1 and 2 of
 * each item to choose the target controller. Failures are caught and written through
 * modMain.WriteToLogFile instead of being raised to callers.
 */
using System;
using System.Collections.Concurrent;
using System.Threading;
using DirectController;
namespace DirectController
{
    /// <summary>
    /// Each instance owns its own queue and worker thread. Creating several handlers creates
    /// several threads, and each drains only its own queue, but all of them write into the same
    /// modMain controller instances.
    /// </summary>
    public class MessageHandler
    {
        /// <summary>
        /// Created and started in the constructor. After that, nothing in this class reads the
        /// reference, so nothing here joins or interrupts the thread; the stop flag is how the loop
        /// ends.
        /// </summary>
        private Thread mobjMessageProcessingThread;
        /// <summary>
        /// Shared between the threads that call Enqueue and the single worker thread that dequeues.
        /// ConcurrentQueue lets both sides use it without an explicit lock. It stays null only if
        /// construction failed before the assignment below.
        /// </summary>
        private ConcurrentQueue<string> mobjMessageProcessingQueue = null;
        /// <summary>
        /// The worker reads this once per pass of its outer loop. After it is set to true, the
        /// worker finishes draining whatever is queued, sleeps once, logs its exit and returns.
        /// Messages enqueued after that final drain are never processed.
        /// </summary>
        public bool mblnStopMessageProcessing = false;
        /// <summary>
        /// Construction starts the worker immediately, so messages can be enqueued as soon as the
        /// constructor returns. There is no separate start call.
        /// </summary>
        public MessageHandler()
        {
            try
            {
                // The queue is assigned before the thread starts, so the worker loop never reads a
                // null queue field.
                mobjMessageProcessingQueue = new ConcurrentQueue<string>();
                // The thread is left as a foreground thread (IsBackground is not set). It
                // therefore keeps the process alive until the stop flag lets the loop finish.
                mobjMessageProcessingThread = new Thread(new ThreadStart(StartMessageProcessingData));
                mobjMessageProcessingThread.Name = "ClientMessageProcesing";
                // AboveNormal priority makes the scheduler favour this consumer over
                // normal-priority threads when draining client commands.
                mobjMessageProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjMessageProcessingThread.Start();
            }
            catch (Exception ex)
            {
                // A failure here is only logged. The handler object is still returned to the
                // caller, and nothing tells Enqueue callers that no worker is running.
                modMain.WriteToLogFile("Error In StartClientMessageProcesingThread : " + ex.Message);
            }
        }
        /// <summary>
        /// Worker loop run on the dedicated thread. It polls the queue, processes every message
        /// found, then sleeps 100 ms. It repeats until the stop flag is seen at the top of a pass.
        /// </summary>
        private void StartMessageProcessingData()
        {
            // Reused for every dequeue. TryDequeue overwrites it on each call and sets it to null
            // when nothing was taken.
            string dataStr = null;
            while (!mblnStopMessageProcessing)
            {
                try
                {
                    // The inner loop keeps going while anything is queued, including messages
                    // added during the drain. A steady stream of messages therefore delays the
                    // next check of the stop flag.
                    while (mobjMessageProcessingQueue.Count > 0)
                    {
                        // This per-message try keeps one bad message from ending the drain.
                        // ProcessMessage already catches its own exceptions, so this mainly covers
                        // the dequeue and the null check.
                        try
                        {
                            // The Boolean result is ignored. If nothing is taken, dataStr becomes
                            // null and the check below skips it, so an empty dequeue is harmless.
                            mobjMessageProcessingQueue.TryDequeue(out dataStr);
                            // Also skips null strings that callers passed to Enqueue, because the
                            // queue accepts them.
                            if (dataStr != null)
                            {
                                ProcessMessage(dataStr);
                            }
                        }
                        catch (Exception objException)
                        {
                            modMain.WriteToLogFile("Error while iterating through a record in StartMessageProcessingData!!! " + objException.Message);
                        }
                    }
                }
                catch (Exception objException)
                {
                    // The outer catch keeps the thread alive after an unexpected error. The loop
                    // still sleeps and rechecks the stop flag afterwards.
                    modMain.WriteToLogFile("Error while iterating through a record in StartMessageProcessingData!!! " + objException.Message);
                }
                // The worker sleeps only once the queue is empty. A message arriving while it is
                // idle can wait up to about 100 ms before it is processed.
                Thread.Sleep(100);
            }
            // Written once, when the stop flag ends the loop normally.
            modMain.WriteToLogFile(" Process MessageProcessingData Thread Exiting!!!! ");
        }
        /// <summary>
        /// Parses one message. Fields are split on '|', field 0 is the command, and field 2 is
        /// passed as the first argument to every list-based controller call. For example,
        /// "OPENMBP|x|C1|10^1^2^500" gives four fields and one item "10^1^2^500". That item's parts
        /// are "10", "1", "2" and "500". It routes to the derivative controller as
        /// AddMarketPictureScriptCodeOpenMessage("C1", 500, "10^1^2^500").
        /// </summary>
        private void ProcessMessage(string pstrMessage)
        {
            try
            {
                // Split never returns an empty array, so a message with no '|' yields one field
                // and goes to the Unknown Data log below.
                string[] backParam = pstrMessage.Split('|');
                // At least three fields are needed, so that field 2 exists for every branch.
                // Commands such as OPENINDEX that read only field 0 still need this minimum.
                if (backParam.Length >= 3)
                {
                    // Commands are compared case-insensitively by upper-casing both the incoming
                    // field and the code's string form. So "openmbp" and "OpenMbp" select this
                    // branch too.
                    if (backParam[0].ToUpper() == ClientMessageCode.OPENMBP.ToString().ToUpper())
                    {
                        // OPENMBP, CLOSEMBP and the two concise-index commands read their item
                        // list from field 3.
                        string[] strRH = null;
                        // With exactly three fields, strRH stays null and the branch does nothing.
                        // No log entry is written for that case.
                        if (backParam.Length > 3)
                        {
                            // An empty field 3 splits into one empty item. That item splits into a
                            // single part and matches neither the four-part nor the five-part
                            // branch, so it is ignored.
                            strRH = backParam[3].Split('~');
                        }
                        // After Split, strRH always has at least one element, so the null test is
                        // what decides whether anything runs.
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                // A four-part item is routed only when part 1 is exactly "1". Part
                                // 2 then selects the controller: "1" direct, "2" derivative, "4"
                                // currency, "3" commodity. Any other combination is dropped
                                // without a log.
                                if (scriptDataArr.Length == 4)
                                {
                                    // These are exact string comparisons, so values such as " 1"
                                    // or "01" do not match.
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Part 3 is converted with Convert.ToInt64, and the
                                            // whole raw item string is passed along with it. A
                                            // non-numeric or out-of-range part 3 throws, and the
                                            // catch at the end of this method logs it. The
                                            // remaining items of the message are then skipped,
                                            // while items already forwarded stay applied.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.AddMarketPictureScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.AddMarketPictureScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (modMain.gobjZALVITROCurrencyDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        // Here the currency controller's null test is part of the
                                        // else-if condition. When that controller is null,
                                        // evaluation falls to the commodity test, which cannot
                                        // match part 2 "4", so the item is still dropped.
                                        if (modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.AddMarketPictureScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddMarketPictureScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                                else if (scriptDataArr.Length == 5)
                                {
                                    // Five-part items are routed only to the commodity controller
                                    // and only for parts 1 and 2 equal to "1" and "3". The numeric
                                    // argument still comes from part 3. Part 4 is not read here
                                    // and travels only inside the raw item string.
                                    if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddMarketPictureScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.CLOSEMBP.ToString().ToUpper())
                    {
                        // CLOSEMBP follows the same routing as OPENMBP. It passes the same three
                        // arguments to RemoveMarketPictureScriptCodeOnCloseMessage instead of the
                        // Add method.
                        string[] strRH = null;
                        if (backParam.Length > 3)
                        {
                            strRH = backParam[3].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                // As in OPENMBP, five-part items are only handled for the
                                // commodity segment.
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Same arguments as the matching OPENMBP call: field
                                            // 2, part 3 as Int64, and the raw item. A non-numeric
                                            // part 3 aborts the rest of the message in the same
                                            // way.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.RemoveMarketPictureScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.RemoveMarketPictureScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.RemoveMarketPictureScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else
                                    {
                                        // This nested else/if selects the same items as a flat
                                        // else-if on "1"/"3". Other four-part combinations fall
                                        // through and are ignored.
                                        if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                        {
                                            if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                            {
                                                modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketPictureScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                            }
                                        }
                                    }
                                }
                                else if (scriptDataArr.Length == 5)
                                {
                                    if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            // Five-part close items reach only the commodity
                                            // controller, matching the five-part rule in the
                                            // OPENMBP branch.
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketPictureScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.OPEN.ToString().ToUpper())
                    {
                        // OPEN, CLOSE and Remove read their item list from field 4, so they need
                        // at least five fields, and field 3 is not read. For example,
                        // "OPEN|a|C1|b|7^1^1^900" calls the direct controller's
                        // AddMarketWatchScriptCodeOpenMessage("C1", 900, "7^1^1^900").
                        string[] strRH = null;
                        if (backParam.Length > 4)
                        {
                            strRH = backParam[4].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Watch subscriptions use the AddMarketWatch… method
                                            // instead of the MarketPicture one. Part selection and
                                            // the Int64 conversion of part 3 are the same as in
                                            // the OPENMBP branch.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else
                                    {
                                        if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                        {
                                            if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                            {
                                                modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                            }
                                        }
                                    }
                                }
                                else if (scriptDataArr.Length == 5)
                                {
                                    if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        // Repeats the controller null check already made in the
                                        // enclosing condition. Only the GetDataCollection test
                                        // adds anything here.
                                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddMarketWatchScriptCodeOpenMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.CLOSE.ToString().ToUpper())
                    {
                        // CLOSE mirrors OPEN: same field 4 list, same part routing and conversion.
                        // It calls RemoveMarketWatchScriptCodeOnCloseMessage.
                        string[] strRH = null;
                        if (backParam.Length > 4)
                        {
                            strRH = backParam[4].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Receives the same argument shape that OPEN sends to
                                            // the Add method, for the same controller chosen by
                                            // parts 1 and 2.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                                else if (scriptDataArr.Length == 5)
                                {
                                    if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            // Five-part CLOSE items go to the commodity controller
                                            // only, as in OPEN.
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.Remove.ToString().ToUpper())
                    {
                        // Remove is handled exactly like CLOSE. It reads the list from field 4 and
                        // calls the same RemoveMarketWatchScriptCodeOnCloseMessage on the same
                        // controllers, so the two command names have the same effect.
                        string[] strRH = null;
                        if (backParam.Length > 4)
                        {
                            strRH = backParam[4].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Same call and arguments as the CLOSE branch for a
                                            // direct-controller item.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                                else if (scriptDataArr.Length == 5)
                                {
                                    if (modMain.gobjZALVITROCommodityDirectController != null && scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveMarketWatchScriptCodeOnCloseMessage(backParam[2], Convert.ToInt64(scriptDataArr[3]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.OPENCONCISEINDEX.ToString().ToUpper())
                    {
                        // OPENCONCISEINDEX reads its list from field 3 and handles only four-part
                        // items. Unlike the picture and watch branches, it has no five-part case,
                        // so five-part items are ignored.
                        string[] strRH = null;
                        if (backParam.Length > 3)
                        {
                            strRH = backParam[3].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Here the key is part 0 converted with
                                            // Convert.ToInt32, and part 3 is not converted. For
                                            // example, item "12^1^4^x" in
                                            // "OPENCONCISEINDEX|a|C1|12^1^4^x" calls the currency
                                            // controller's AddIndexOpenMessage("C1", 12,
                                            // "12^1^4^x"). A part 0 outside the Int32 range, or
                                            // not numeric, throws and is logged by the catch
                                            // below.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.AddIndexOpenMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.AddIndexOpenMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.AddIndexOpenMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddIndexOpenMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.CLOSECONCISEINDEX.ToString().ToUpper())
                    {
                        // CLOSECONCISEINDEX mirrors OPENCONCISEINDEX: field 3 list, four-part
                        // items only, Int32 key from part 0.
                        string[] strRH = null;
                        if (backParam.Length > 3)
                        {
                            strRH = backParam[3].Split('~');
                        }
                        if (strRH != null && strRH.Length > 0)
                        {
                            for (int i = 0; i < strRH.Length; i++)
                            {
                                string segmentStr = strRH[i];
                                string[] scriptDataArr = segmentStr.Split('^');
                                if (scriptDataArr.Length == 4)
                                {
                                    if (scriptDataArr[1] == "1" && scriptDataArr[2] == "1")
                                    {
                                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                                        {
                                            // Passes the same field 2, part 0 key and raw item
                                            // that the open branch gives AddIndexOpenMessage.
                                            modMain.gobjZALVITRODirectController.GetDataCollection.RemoveIndexCloseMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "2")
                                    {
                                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.RemoveIndexCloseMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "4")
                                    {
                                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.RemoveIndexCloseMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                    else if (scriptDataArr[1] == "1" && scriptDataArr[2] == "3")
                                    {
                                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                                        {
                                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.RemoveIndexCloseMessage(backParam[2], Convert.ToInt32(scriptDataArr[0]), strRH[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.OPENINDEX.ToString().ToUpper())
                    {
                        // OPENINDEX reads no field beyond the command. It sets the index broadcast
                        // flag on every controller instance that exists, in the order direct,
                        // currency, derivative, commodity.
                        if (modMain.gobjZALVITRODirectController != null)
                        {
                            // The value of field 2 is not used here, so the switch applies to the
                            // whole data collection and not to one client.
                            modMain.gobjZALVITRODirectController.GetDataCollection.GetIndexBCast = true;
                        }
                        if (modMain.gobjZALVITROCurrencyDirectController != null)
                        {
                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetIndexBCast = true;
                        }
                        if (modMain.gobjZALVITRODerivativeDirectController != null)
                        {
                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetIndexBCast = true;
                        }
                        if (modMain.gobjZALVITROCommodityDirectController != null)
                        {
                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetIndexBCast = true;
                        }
                    }
                    else if (backParam[0].ToUpper() == ClientMessageCode.CLOSEINDEX.ToString().ToUpper())
                    {
                        // CLOSEINDEX clears the same flag on the same controllers. A later
                        // OPENINDEX sets it again, and the latest message of either kind wins.
                        if (modMain.gobjZALVITRODirectController != null)
                        {
                            modMain.gobjZALVITRODirectController.GetDataCollection.GetIndexBCast = false;
                        }
                        if (modMain.gobjZALVITROCurrencyDirectController != null)
                        {
                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetIndexBCast = false;
                        }
                        if (modMain.gobjZALVITRODerivativeDirectController != null)
                        {
                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetIndexBCast = false;
                        }
                        if (modMain.gobjZALVITROCommodityDirectController != null)
                        {
                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetIndexBCast = false;
                        }
                    }
                    else
                    {
                        // Logged when the command in field 0 is not one of the recognized codes.
                        // This is kept separate from the too-few-fields case below.
                        modMain.WriteToLogFile("Unhandled Data : " + pstrMessage);
                    }
                }
                else
                {
                    // Reached when the message has fewer than three '|' fields. The whole raw
                    // message is written so it can be inspected.
                    modMain.WriteToLogFile("Unknown Data : " + pstrMessage);
                }
            }
            catch (Exception ex)
            {
                // Any exception raised while handling this message ends up here, including
                // conversion errors from Convert.ToInt64 and Convert.ToInt32. Only the exception
                // text is logged, not the message, and the worker moves on to the next queued
                // string.
                modMain.WriteToLogFile("Error While ClientProcessMessage : " + ex.Message);
            }
        }
        /// <summary>
        /// Producer entry point. It can be called from any thread and returns as soon as the string
        /// is queued. Processing happens later, in arrival order, on the worker thread.
        /// </summary>
        public void Enqueue(string pstrMessage)
        {
            // When the queue field was never assigned, the message is dropped without any log
            // entry.
            if (mobjMessageProcessingQueue != null)
            {
                mobjMessageProcessingQueue.Enqueue(pstrMessage);
            }
        }
    }
}
