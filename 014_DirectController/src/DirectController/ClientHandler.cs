/*
 * Runs a listening server socket for clients, stores it in modMain.gobjServerSocket and subscribes
 * to its events. Outbound ClientData is queued by Enqueue and sent by a dedicated thread, which
 * sends each payload to every key in the item's client list. Inbound text is split on '|'. CONNECT
 * and Disconnect messages add or drop the login key in each of four controller data collections
 * that exist. Any other message with at least three fields goes to a MessageHandler queue. The
 * send thread keeps polling until mblnStopServer becomes true. Failures throughout are written to
 * the log instead of being thrown.
 */
using DirectMessageController;
using System;
using System.Collections.Concurrent;
using System.Threading;

namespace DirectController
{
    public class ClientHandler
    {
        /// <summary>
        /// Background thread that runs StartSendingMessage; it is created once in the constructor
        /// and only ends when mblnStopServer is set.
        /// </summary>
        private Thread mobjClientMessageProcessingThread;
        /// <summary>
        /// Outbound work shared between Enqueue callers and the send thread; a concurrent queue so
        /// producers need no lock.
        /// </summary>
        private ConcurrentQueue<ClientData> mobjClientMessageProcessingQueue;
        /// <summary>
        /// Setting this to true lets the send loop exit, at the latest one drain pass plus a 30 ms
        /// sleep later.
        /// </summary>
        public bool mblnStopServer = false;


        public ClientHandler()
        {
            try
            {
                // The handlers are attached before Listen so that the first connection and its
                // data are not missed.
                modMain.gobjServerSocket = new ServerSocket();
                modMain.gobjServerSocket.SocketListen += gobjServerSocket_SocketListen;
                modMain.gobjServerSocket.SocketMessageDataReceive += gobjServerSocket_SocketMessageDataReceive;
                modMain.gobjServerSocket.SocketError += gobjServerSocket_SocketError;
                modMain.gobjServerSocket.SocketDisconnect += gobjServerSocket_SocketDisconnect;
                modMain.gobjServerSocket.SocketStarted += gobjServerSocket_SocketStarted;

                // The address and port come from modMain globals, which must be set before a
                // ClientHandler is built.
                modMain.gobjServerSocket.Listen(modMain.gobjClientListenIP.ToString(), modMain.gintClientListenPort);

                // If Listen throws, the catch skips this call and the next line, so no queue, send
                // thread or message handler exists; Enqueue then silently drops data.
                InitializeClientMessageSendQueue();
                mobjMessageHandler = new MessageHandler();
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error In ServerSocket Initialize : " + ex.Message);
            }
        }
        private void InitializeClientMessageSendQueue()
        {
            try
            {
                mobjClientMessageProcessingQueue = new ConcurrentQueue<ClientData>();
                // A dedicated thread rather than the thread pool, since StartSendingMessage loops
                // for the life of the server.
                mobjClientMessageProcessingThread = new Thread(StartSendingMessage);
                mobjClientMessageProcessingThread.Name = "ClientMessageSendingProcesing";
                mobjClientMessageProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjClientMessageProcessingThread.Start();
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error In Start ClientSending ProcessingThread : " + ex.Message);
            }
        }

        private void StartSendingMessage()
        {
            Console.WriteLine(" Process Byte Data Thread Entered!!!! ");

            ClientData objReceivedMessage = null;
            // Polling loop: it drains the queue completely, then sleeps 30 ms, so a queued message
            // waits at most about that long.
            while (mblnStopServer == false)
            {
                try
                {
                    // Each item is caught separately, so one failed message does not stop the rest
                    // of the batch.
                    while (mobjClientMessageProcessingQueue.Count > 0)
                    {
                        try
                        {
                            // On failure TryDequeue sets the out value to null, so the check below
                            // skips it instead of resending the previous message.
                            mobjClientMessageProcessingQueue.TryDequeue(out objReceivedMessage);

                            if (objReceivedMessage != null)
                            {
                                ProcessMessage(objReceivedMessage);
                            }
                        }
                        catch (Exception ex)
                        {
                            ZALVITRODirectController.Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + ex.Message);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ZALVITRODirectController.Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + ex.Message);
                }

                Thread.Sleep(30);
            }
            modMain.WriteToLogFile(" Process Byte Data Thread Exiting!!!! ");
        }

        /// <summary>
        /// Sends one payload to each key in objClientList in order. One try covers the whole loop,
        /// so a Send that throws skips the remaining keys for that message.
        /// </summary>
        private void ProcessMessage(ClientData pobjReceivedMessage)
        {
            try
            {
                foreach (string key in pobjReceivedMessage.objClientList)
                {
                    modMain.gobjServerSocket.Send(pobjReceivedMessage.strData, key);
                }
            }
            catch (Exception ex)
            {
                ZALVITRODirectController.Global.WriteToLogFile("Error While ClientSending ProcessMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// Null messages are ignored, and so is anything sent while the queue was never created.
        /// </summary>
        public void Enqueue(ClientData pobjReceivedMessage)
        {
            if (pobjReceivedMessage != null && mobjClientMessageProcessingQueue != null)
                mobjClientMessageProcessingQueue.Enqueue(pobjReceivedMessage);
        }

        private void gobjServerSocket_SocketStarted()
        {
            try
            {
                modMain.WriteToLogFile("ServerSocket Started : ");
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in SocketStarted : " + ex.Message);
            }
        }

        /// <summary>
        /// While the socket is still connected, the login key stored in sTag is logged; otherwise
        /// only the connection index is logged, because sTag may never have been set.
        /// </summary>
        private void gobjServerSocket_SocketDisconnect(ServerSocket.clsgState state)
        {
            try
            {
                if (state.ServerSideClientSocket.Connected)
                {
                    modMain.WriteToLogFile("Error in ServerSocket Disconnect : " + state.sTag.ToString());
                }
                else
                {
                    modMain.WriteToLogFile("Error in ServerSocket Disconnect : " + state.Unique_Index.ToString());
                }
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in ServerSocket Disconnect : " + ex.Message);
            }
        }

        private void gobjServerSocket_SocketError(string error)
        {
            try
            {
                modMain.WriteToLogFile("Error in ServerSocket Error : " + error);
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in ServerSocket Error : " + ex.Message);
            }
        }
        /// <summary>
        /// Assigned only after Listen and queue setup succeed, so it can be null when data arrives.
        /// </summary>
        private MessageHandler mobjMessageHandler;
        private void gobjServerSocket_SocketMessageDataReceive(string data, ServerSocket.clsgState state)
        {
            try
            {
                // For example "CONNECT|x|K1" splits into three fields, and field 2, "K1", is used
                // as the login key.
                string[] strSplitedArray = data.Split('|');

                // Fewer than three fields are logged as unknown and dropped, even when they start
                // with CONNECT or Disconnect.
                if (strSplitedArray.Length >= 3)
                {
                    // This is a prefix test on the whole string, not a comparison with the first
                    // field alone.
                    if (data.StartsWith(ClientMessageCode.CONNECT.ToString()))
                    {
                        string strLoginKey = strSplitedArray[2];
                        // Each of the four controllers is checked on its own; absent ones are
                        // skipped. sTag is set if at least one collection took the key, so the
                        // disconnect log can report it.
                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITRODirectController.GetDataCollection.AddNewLoginKey(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.AddNewLoginKey(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.AddNewLoginKey(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.AddNewLoginKey(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                    }
                    else if (data.StartsWith(ClientMessageCode.Disconnect.ToString()))
                    {
                        // Field 2 again holds the login key, which is removed from every
                        // controller collection that exists.
                        string strLoginKey = strSplitedArray[2];
                        if (modMain.gobjZALVITRODirectController != null && modMain.gobjZALVITRODirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITRODirectController.GetDataCollection.DisConnectClient(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                        if (modMain.gobjZALVITROCurrencyDirectController != null && modMain.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.DisConnectClient(strLoginKey);
                            state.sTag = strLoginKey;
                        }

                        if (modMain.gobjZALVITRODerivativeDirectController != null && modMain.gobjZALVITRODerivativeDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.DisConnectClient(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                        if (modMain.gobjZALVITROCommodityDirectController != null && modMain.gobjZALVITROCommodityDirectController.GetDataCollection != null)
                        {
                            modMain.gobjZALVITROCommodityDirectController.GetDataCollection.DisConnectClient(strLoginKey);
                            state.sTag = strLoginKey;
                        }
                    }
                    else
                    {
                        // All other well-formed messages are handed to MessageHandler's queue
                        // unparsed; if it is null they are dropped without a log entry.
                        if (mobjMessageHandler != null)
                        {
                            mobjMessageHandler.Enqueue(data);
                        }
                    }
                }
                else
                {
                    modMain.WriteToLogFile("Unknown Data : " + data);
                }
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in ServerSocket DataReceive : " + ex.Message);
            }
        }

        private void gobjServerSocket_SocketListen(ServerSocket.clsgState state)
        {
            try
            {
                // Logs each newly accepted client by its connection index.
                modMain.WriteToLogFile(state.Unique_Index + "Client Connected");
            }
            catch (Exception ex)
            {
                modMain.WriteToLogFile("Error in ServerSocket Listen : " + ex.Message);
            }
        }

    }
}
