/*
 * Listens for multicast UDP packets, reads a big-endian message type from the first four bytes of
 * each, and hands the packet to a matching decoder; only the time broadcast is passed on to
 * subscribers of onMessageReceive. GetInstance creates the single instance and stores the listen
 * settings in static fields, and StartProcess then binds the socket and starts an asynchronous
 * receive loop. ReceiveCallback decodes each packet on the socket's callback thread and then
 * re-arms the receive. A separate replay path reads packets saved by DumpBinarydate back into a
 * concurrent queue, which a background thread drains through the same ProcessMessage until
 * mblnStopServer is set.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace ZALVITRODirectController
{
    public class ZALVITRODirectController
    {
        private const short mintMessage_Type = 0;
        private UdpClient mobjUDPClient;
        /// <summary>
        /// These static settings are written once by GetInstance and read later by
        /// StartBcastReading to build the endpoint and join the group.
        /// </summary>
        private static IPAddress mobjUDPIPAddressToListen;
        private static IPAddress mobjUDPInterfaceIP;
        private IPEndPoint mobjUDPIPEndPoint;
        private static Int32 mintUDPPortToListen;
        //Diclaration For Byte Processing Data!!
        private System.Threading.Thread mobjByteArrayProcessingThread;
        /// <summary>
        /// Stays null until ReleaseBinaryData starts the processing thread; live UDP packets never
        /// pass through this queue.
        /// </summary>
        private ConcurrentQueue<byte[]> mobjByteArrayProcessingQueue;
        /// <summary>
        /// Setting this to true lets StartByteProcessingData finish its current drain and 20 ms
        /// sleep and then return.
        /// </summary>
        public bool mblnStopServer = false;

        private DirectMessageController.DataCollection gobjDataCollection;
        /// <summary>
        /// Creates the collection on first read; StartProcess creates it the same way, so the first
        /// of the two to run makes it.
        /// </summary>
        public DirectMessageController.DataCollection GetDataCollection
        {
            get
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DirectMessageController.DataCollection();
                }
                return gobjDataCollection;
            }
        }

        public delegate void MyEventDelegate(DirectMessageController.MyEventArgs args);
        /// <summary>
        /// Raised by sendData on whichever thread called ProcessMessage, either the socket callback
        /// thread or the replay processing thread.
        /// </summary>
        public event MyEventDelegate onMessageReceive;

        private ZALVITRODirectController()
        {
        }

        internal static ZALVITRODirectController gobjZALVITRODirectController;
        /// <summary>
        /// Only the first call stores the arguments; later calls ignore them and return the
        /// existing instance. A market of 3 sets the price divisor to 10000 and any other market
        /// sets it to 100.
        /// </summary>
        public static ZALVITRODirectController GetInstance(IPAddress pobjUDPIPAddressToListen, IPAddress pobjUDPInterfaceIP, int pintUDPPortToListen, int pintMarket)
        {

            try
            {
                if (gobjZALVITRODirectController == null)
                {
                    gobjZALVITRODirectController = new ZALVITRODirectController();
                    mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                    mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                    mintUDPPortToListen = pintUDPPortToListen;
                    Global.Market = pintMarket;
                    if (pintMarket == 3)
                    {
                        Global.PriceDivisior = 10000;
                    }
                    else
                    {
                        Global.PriceDivisior = 100;
                    }
                    
                    return gobjZALVITRODirectController;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetInstance : " + ex.Message);
            }
            return gobjZALVITRODirectController;
        }

        /// <summary>
        /// StartProcess method call for bcast connectivity
        /// </summary>
        public string StartProcess()
        {
            // Returns "Server Connected..." when the socket is set up, otherwise the exception
            // message.
            string lstrStartProcessStatus = string.Empty;
            try
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DirectMessageController.DataCollection();
                }
                lstrStartProcessStatus = StartBcastReading();
            }
            catch (Exception ex)
            {
                lstrStartProcessStatus = "Error In StartProcess : " + ex.Message;
                Global.WriteToLogFile(lstrStartProcessStatus);
            }
            return lstrStartProcessStatus;
        }

        /// <summary>
        /// Creates the queue before starting the thread, so the thread never reads a null queue.
        /// </summary>
        private void StartTALRELIABcastByteProcessingThread()
        {
            try
            {
                //Decalration For Byte Processing!!!
                mobjByteArrayProcessingQueue = new ConcurrentQueue<byte[]>();
                mobjByteArrayProcessingThread = new Thread(StartByteProcessingData);
                mobjByteArrayProcessingThread.Name = "IMLBSEEQBroadcastByteProcesing";
                mobjByteArrayProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjByteArrayProcessingThread.Start();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error In StartTALRELIABcastByteProcessingThread : " + ex.Message);
            }
        }

        private void StartByteProcessingData()
        {
            System.Console.WriteLine(" Process Byte Data Thread Entered!!!! ");
            byte[] larrByteArrayData = null;
            // Polls the queue: drains every packet present, then sleeps 20 ms before checking
            // again.
            while (!mblnStopServer)
            {
                try
                {
                    while (mobjByteArrayProcessingQueue.Count > 0)
                    {
                        try
                        {
                            // When the queue is empty, TryDequeue sets the array to null, so the
                            // null check below skips it.
                            mobjByteArrayProcessingQueue.TryDequeue(out larrByteArrayData);
                            if (larrByteArrayData != null)
                            {
                               ProcessMessage(larrByteArrayData);
                            }
                        }
                        catch(Exception ex)
                        {
                            Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + ex.Message);
                        }
                    }
                }
                catch (Exception ex)
                {
                    Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + ex.Message);
                }
                Thread.Sleep(20);
            }
            // On stop the thread reports its exit and returns normally.
            System.Console.WriteLine(" Process Byte Data Thread Exiting!!!! ");
        }

        /// <summary>
        /// Packets shorter than four bytes make Array.Copy throw; the exception is caught and
        /// logged at the end of this method.
        /// </summary>
        private void ProcessMessage(byte[] pobjReceivedBytes)
        {
            try
            {
                byte[] dataBuffer = new byte[4];
                Array.Copy(pobjReceivedBytes, dataBuffer, 4);
                // The first four bytes are big-endian and are reversed for BitConverter on a
                // little-endian host; for example, 00 00 07 E4 becomes E4 07 00 00 and reads as
                // 2020, MarketPicture.
                Array.Reverse(dataBuffer);
                int intMessageType = BitConverter.ToInt32(dataBuffer, 0);

                switch (intMessageType)
                {
                    // This decoder and the ones below run, but their objects are not passed to
                    // sendData; only the TimeBcast case raises the event.
                    case (int)ZalvitroMessageType.MarketPicture:
                        DirectMarketPictureBCast objDirectMarketPictureBCast = new DirectMarketPictureBCast();
                        objDirectMarketPictureBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroMessageType.ODDLotMarketPicture:
                        ODDLotMarketPictureBCast objODDLotMarketPictureBCast = new ODDLotMarketPictureBCast();
                        objODDLotMarketPictureBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroMessageType.SensexBroadCast:
                    case (int)ZalvitroMessageType.AllIndicesBroadNFCast:
                        SensexBroadCast objAllIndicesBroadCast = new SensexBroadCast();
                        objAllIndicesBroadCast.MessageProcess(pobjReceivedBytes);
                        break;

                    case (int)ZalvitroMessageType.OpenIntrest:
                        OpenIntrestBCast objOpenIntrestBCast1 = new OpenIntrestBCast();
                        objOpenIntrestBCast1.MessageProcess(pobjReceivedBytes);
                        break;
                    // Both open interest codes use the same decoder.
                    case (int)ZalvitroMessageType.OpenIntrestNFCast:
                        OpenIntrestBCast objOpenIntrestBCast = new OpenIntrestBCast();
                        objOpenIntrestBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroMessageType.TimeBcast:
                        TimeBCast objTimeBCast = new TimeBCast();
                        objTimeBCast.MessageProcess(pobjReceivedBytes);
                        // Runs even when the decode failed and was logged, so subscribers can
                        // receive a partly filled object.
                        sendData(objTimeBCast, typeof(TimeBCast));
                        break;
                    // These known codes are dropped without logging; only codes outside the enum
                    // reach the default branch and are logged.
                    case (int)ZalvitroMessageType.PostClosingIndexBroadcast:
                    case (int)ZalvitroMessageType.IndexBroadcast:
                    case (int)ZalvitroMessageType.AllIndicesBroadCast:
                    case (int)ZalvitroMessageType.SensexFutureBroadCast:
                    case (int)ZalvitroMessageType.SensexDetailBroadCast:
                    case (int)ZalvitroMessageType.AllIndicesDetailBroadcast:
                    case (int)ZalvitroMessageType.AuctionMarketPicture:
                    case (int)ZalvitroMessageType.UnHandled1:
                    case (int)ZalvitroMessageType.UnHandled2:
                    case (int)ZalvitroMessageType.UnHandled4:
                        break;
                    default:
                        Global.WriteToLogFile("Unhandled Code : " + intMessageType);
                        break;
                }

            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// StartBcastReading method for UDP receiving.
        /// </summary>
        private string StartBcastReading()
        {
            string lstrStartBcastReadingStatus = string.Empty;
            try
            {
                // The endpoint starts as the local interface and port; the ref argument of
                // EndReceive later overwrites it with each sender's address.
                mobjUDPIPEndPoint = new IPEndPoint(mobjUDPInterfaceIP, mintUDPPortToListen);
                // Binding to the interface address and port before joining the group; ReuseAddress
                // is set before the bind, so it applies to that bind.
                mobjUDPClient = new UdpClient();
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                mobjUDPClient.Client.Bind(mobjUDPIPEndPoint);
                // The multicast group to join is the listen address given to GetInstance, not the
                // interface address.
                mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen);
                // No state object is passed; the callback uses the mobjUDPClient field directly.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
                lstrStartBcastReadingStatus = "Server Connected...";
            }
            catch (Exception ex)
            {
                lstrStartBcastReadingStatus = ex.Message;
                Global.WriteToLogFile(lstrStartBcastReadingStatus);
            }

            return lstrStartBcastReadingStatus;
        }

        /// <summary>
        /// Decodes on the socket's callback thread and re-arms only afterwards, so a slow decode
        /// delays the next receive. Exceptions from EndReceive or ProcessMessage are logged and
        /// the receive is re-armed.
        /// </summary>
        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            try
            {
                byte[] receiveBytes = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);
                ProcessMessage(receiveBytes);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback : " + ex.Message);
            }
            try
            {
                // If BeginReceive throws, for example once the socket is closed, no further
                // receive is armed and listening stops after this log line.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback BeginReceive : " + ex.Message);
            }
        }

        public void sendData(Object lobjSubStructure, System.Type pMessageType)
        {
            // With no subscribers, nothing is raised and the decoded object is discarded.
            if (onMessageReceive != null)
            {
                DirectMessageController.MyEventArgs myEventArgs = new DirectMessageController.MyEventArgs();
                myEventArgs.objMessage = lobjSubStructure;
                // The Type goes with the object so a handler can tell which decoder produced it
                // and cast the object.
                myEventArgs.objMessageType = pMessageType;
                onMessageReceive(myEventArgs);
            }
        }
        /// <summary>
        /// Writes one packet per line as comma-separated decimal byte values; for example, bytes 1
        /// and 255 give "1,255". The trailing comma is removed, and an empty packet writes an empty
        /// line.
        /// </summary>
        public void DumpBinarydate(byte[] pobjDebugHelperPacket)
        {
            try
            {
                StringBuilder lstrHexString = new StringBuilder();
                for (int lintLoopCtr = 0; lintLoopCtr < pobjDebugHelperPacket.Length; lintLoopCtr++)
                {
                    lstrHexString.Append(pobjDebugHelperPacket[lintLoopCtr].ToString());
                    lstrHexString.Append(",");
                }

                if (lstrHexString.Length > 0)
                {
                    lstrHexString.Remove(lstrHexString.Length - 1, 1);
                }

                // The relative path resolves against the process's current directory, which is the
                // same file that ReleaseBinaryData reads.
                using (StreamWriter lobjStreamWriter = File.AppendText("FileBinaryDump.txt"))
                {
                    lobjStreamWriter.WriteLine(lstrHexString.ToString());
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while creating binary dump." + ex.Message);
            }
        }

        /// <summary>
        /// Replays the dump file into the processing queue at one line every 10 ms; starts
        /// StartTALRELIABcastByteProcessingThread first when the queue does not exist yet.
        /// </summary>
        public void ReleaseBinaryData()
        {
            if (mobjByteArrayProcessingQueue == null)
            {
                StartTALRELIABcastByteProcessingThread();
            }
            // There is no try block here, so a missing file or a bad line throws out of this
            // method to its caller.
            using (StreamReader lobjStreamReader = new StreamReader("FileBinaryDump.txt"))
            {
                string line;
                while ((line = lobjStreamReader.ReadLine()) != null)
                {
                    string[] larrstring = line.Split(',');
                    byte[] lBytesArray = new byte[larrstring.Length];
                    // Every value on the line is copied into the replayed packet.
                    for (int i = 0; i < larrstring.Length; i++)
                    {
                        // Values written by DumpBinarydate lie between 0 and 255, so the cast to
                        // byte keeps them unchanged; an empty line splits into one empty string,
                        // and Convert.ToInt16 throws on it.
                        lBytesArray[i] = (byte)Convert.ToInt16(larrstring[i]);
                    }
                    // The processing thread takes packets from this queue in the same order as the
                    // lines in the file.
                    mobjByteArrayProcessingQueue.Enqueue(lBytesArray);
                    Thread.Sleep(10);
                }
            }
        }
    }
}
