/*
 * Receives the derivative broadcast feed as UDP multicast and delivers decoded objects through the
 * onMessageReceive event. GetInstance creates the single instance and stores the socket settings
 * and the market-dependent price divisor. StartProcess then binds the socket, joins the group and
 * starts a BeginReceive chain in which each callback decodes its packet via ProcessMessage.
 * ProcessMessage picks a decoder from the packet's first four bytes, and the decoders reach back
 * through the static instance for DataCollection and sendData. ReleaseBinaryData replays packets
 * saved by DumpBinarydate through a queue that a worker thread drains into ProcessMessage.
 */
using System;
using System.Net.Sockets;
using System.Net;
using System.Threading;
using DirectMessageController;
using System.Collections.Concurrent;
using System.IO;
using System.Text;

namespace ZALVITRODerivativeDirectController
{
    public class ZALVITRODerivativeDirectController
    {
        private const short mintMessage_Type = 0;
        private UdpClient mobjUDPClient;
        /// <summary>
        /// These static settings are written only by the first GetInstance call; later calls leave
        /// them as they are.
        /// </summary>
        private static IPAddress mobjUDPIPAddressToListen;
        private static IPAddress mobjUDPInterfaceIP;
        private IPEndPoint mobjUDPIPEndPoint;
        private static int mintUDPPortToListen;
        private Thread mobjByteArrayProcessingThread;
        private ConcurrentQueue<byte[]> mobjByteArrayProcessingQueue;
        /// <summary>
        /// Only the queue worker's loop reads this flag; the multicast receive chain does not check
        /// it.
        /// </summary>
        public bool mblnStopServer;
        private DataCollection gobjDataCollection;
        /// <summary>
        /// The collection is created on first access, so callers of this getter never see null.
        /// </summary>
        public DataCollection GetDataCollection
        {
            get
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }
                return gobjDataCollection;
            }
        }

        public delegate void MyEventDelegate(MyEventArgs args);
        /// <summary>
        /// Raised by sendData with one MyEventArgs per call; every subscribed handler gets the same
        /// args object.
        /// </summary>
        public event MyEventDelegate onMessageReceive;

        /// <summary>
        /// Private, so GetInstance is the only way to create the controller.
        /// </summary>
        private ZALVITRODerivativeDirectController()
        {

        }

        /// <summary>
        /// The decoders reach the controller through this field. Until GetInstance runs it is null,
        /// and they skip both the common code lookup and sending.
        /// </summary>
        internal static ZALVITRODerivativeDirectController gobjZALVITRODerivativeDirectController = null;

        /// <summary>
        /// Only the first call uses its arguments; later calls return the existing instance and
        /// ignore them.
        /// </summary>
        public static ZALVITRODerivativeDirectController GetInstance(IPAddress pobjUDPIPAddressToListen, IPAddress pobjUDPInterfaceIP, int pintUDPPortToListen, int pintMarket)
        {
            try
            {
                if (gobjZALVITRODerivativeDirectController == null)
                {
                    gobjZALVITRODerivativeDirectController = new ZALVITRODerivativeDirectController();
                    mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                    mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                    mintUDPPortToListen = pintUDPPortToListen;

                    Global.Market = pintMarket;
                    // Market 3 sets Global.PriceDivisior to 10000; any other value, such as 1,
                    // sets it to 100.
                    if (pintMarket == 3)
                    {
                        Global.PriceDivisior = 10000;
                    }
                    else
                    {
                        Global.PriceDivisior = 100;
                    }

                    return gobjZALVITRODerivativeDirectController;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetInstance : " + ex.Message);
            }
            return gobjZALVITRODerivativeDirectController;
        }

        /// <summary>
        /// GetInstance must run first, because StartBcastReading builds its endpoint from the
        /// static settings GetInstance stores. The returned text is "Server Connected..." on
        /// success or an error message, and failure is signalled no other way.
        /// </summary>
        public string StartProcess()
        {
            string lstrReturnMessage = string.Empty;
            try
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }

                lstrReturnMessage = StartBcastReading();
            }
            catch (Exception ex)
            {
                lstrReturnMessage = "Error In StartProcess : " + ex.Message;
                Global.WriteToLogFile(lstrReturnMessage);
            }

            return lstrReturnMessage;
        }

        /// <summary>
        /// Starts the worker that drains the byte queue. The queue is created here; ReleaseBinaryData
        /// calls this first when the queue does not exist yet.
        /// </summary>
        private void StartTALRELIABcastByteProcessingThread()
        {
            try
            {
                mobjByteArrayProcessingQueue = new ConcurrentQueue<byte[]>();

                // A new Thread is a foreground thread by default, so this worker keeps the process
                // alive until mblnStopServer is set.
                mobjByteArrayProcessingThread = new Thread(StartByteProcessingData);
                mobjByteArrayProcessingThread.Name = "IMLBSEDerBroadcastByteProcesing";
                mobjByteArrayProcessingThread.Priority = System.Threading.ThreadPriority.AboveNormal;
                mobjByteArrayProcessingThread.Start();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error In StartTALRELIABcastByteProcessingThread : " + ex.Message);
            }
        }

        private void StartByteProcessingData()
        {
            Console.WriteLine(" Process Byte Data Thread Entered!!!! ");
            byte[] lByteData = null;
            while (!mblnStopServer)
            {
                try
                {
                    // The queue is drained fully before each 20 ms pause, so a burst of packets is
                    // processed back to back.
                    while (mobjByteArrayProcessingQueue.Count > 0)
                    {
                        try
                        {
                            // If TryDequeue fails it sets lByteData to null, which the check below
                            // skips.
                            mobjByteArrayProcessingQueue.TryDequeue(out lByteData);

                            if (lByteData != null)
                            {
                                ProcessMessage(lByteData);
                            }
                        }
                        catch (Exception ex)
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
            // Reached only after mblnStopServer is set, and the worker thread then ends normally.
            Console.WriteLine(" Process Byte Data Thread Exiting!!!! ");
        }

        private void ProcessMessage(byte[] pobjReceivedBytes)
        {
            try
            {
                // The first four bytes are read as a big-endian integer: on a little-endian host,
                // reversing them and reading with BitConverter turns bytes 00 00 01 02 into 258. A
                // packet shorter than four bytes makes Array.Copy throw, and the packet is logged
                // and dropped.
                byte[] lobjMessageTypeBytes = new byte[4];
                Array.Copy(pobjReceivedBytes, lobjMessageTypeBytes, 4);
                Array.Reverse(lobjMessageTypeBytes);
                int Lint_MessageType = BitConverter.ToInt32(lobjMessageTypeBytes, 0);
                switch (Lint_MessageType)
                {
                    // Each case builds a new decoder for each packet. The market picture and open
                    // interest decoders send their own records, while the TimeBcast object is sent
                    // here after decoding. Unknown types are only logged.
                    case (int)ZalvitroDerMessageType.MarketPicture:
                        DerDirectMarketPictureBCast lobjSingleTradeBCast;
                        lobjSingleTradeBCast = new DerDirectMarketPictureBCast();
                        lobjSingleTradeBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroDerMessageType.SpreadMarketPicture:
                        DerDirectMarketPictureSpreadBCast lobjSpread_SingleTradeBCast;
                        lobjSpread_SingleTradeBCast = new DerDirectMarketPictureSpreadBCast();
                        lobjSpread_SingleTradeBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroDerMessageType.OpenIntrest:
                        DerOpenIntrestBCast lobjOpenIntrestBCast;
                        lobjOpenIntrestBCast = new DerOpenIntrestBCast();
                        lobjOpenIntrestBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroDerMessageType.OpenIntrestNFCast:
                        DerOpenIntrestBCast lobjOpenIntrestBCast1;
                        lobjOpenIntrestBCast1 = new DerOpenIntrestBCast();
                        lobjOpenIntrestBCast1.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroDerMessageType.TimeBcast:
                        TimeBCast lobjTimeBCast;
                        lobjTimeBCast = new TimeBCast();
                        lobjTimeBCast.MessageProcess(pobjReceivedBytes);
                        sendData(lobjTimeBCast, typeof(TimeBCast));
                        break;
                    default:
                        Global.WriteToLogFile("Unhandled Code : " + Lint_MessageType);
                        break;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + ex.Message);
            }
        }

        private string StartBcastReading()
        {
            string lstrReturnMessage = string.Empty;
            try
            {
                // The socket is bound to the interface address and port; the group address is used
                // only for the join below, which is given no interface.
                mobjUDPIPEndPoint = new IPEndPoint(mobjUDPInterfaceIP, mintUDPPortToListen);

                mobjUDPClient = new UdpClient(mobjUDPIPEndPoint.AddressFamily);

                // ReuseAddress is set before the UdpClient binds to the endpoint, so it applies to
                // that bind.
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                mobjUDPClient.Client.Bind(mobjUDPIPEndPoint);

                mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen);//join the multicast group
                
                // Starts the receive chain; the success text is returned as soon as the first
                // receive is started, before any packet arrives.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
                lstrReturnMessage = "Server Connected...";
            }
            catch (Exception ex)
            {
                lstrReturnMessage = ex.Message;
                Global.WriteToLogFile(lstrReturnMessage);
            }
            return lstrReturnMessage;
        }

        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            // The packet is decoded on the receive callback thread, so a slow decoder delays the
            // next receive. An exception from EndReceive is logged and the next receive is
            // still started.
            try
            {
                // EndReceive replaces mobjUDPIPEndPoint with the sender's endpoint, so after the
                // first packet this field no longer holds the bind address.
                var receiveBytes = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);
                ProcessMessage(receiveBytes);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in ReceiveCallback : " + ex.Message);
            }
            try
            {
                // If this call throws, for example after the client is closed, no further receive
                // is started and reading stops with only a log line.
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while BeginReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Runs on the caller's thread, either the receive callback or the queue worker, and does
        /// nothing when no handler is subscribed.
        /// </summary>
        public void sendData(object lobjSubStructure, Type pMessageType)
        {
            if (onMessageReceive != null)
            {
                MyEventDelegate listener = onMessageReceive;
                MyEventArgs e = new MyEventArgs();
                e.objMessage = lobjSubStructure;
                e.objMessageType = pMessageType;
                listener(e);
            }
        }

        public void DumpBinarydate(byte[] pobjDebugHelperPacket)
        {
            try
            {
                StringBuilder objStringBuilder = new StringBuilder();

                // Each byte is written as a decimal number with commas between them, so {0, 255,
                // 7} becomes "0,255,7"; an empty packet writes an empty line.
                for (long i = 0; i < pobjDebugHelperPacket.Length; i++)
                {
                    objStringBuilder.Append(pobjDebugHelperPacket[i].ToString());
                    objStringBuilder.Append(",");
                }
                if (objStringBuilder.Length > 0)
                {
                    objStringBuilder.Remove(objStringBuilder.Length - 1, 1);
                }

                // Appends one line per packet to FileBinaryDump.txt in the current working
                // directory, creating the file if needed.
                using (StreamWriter lobjStreamWriter = File.AppendText("FileBinaryDump.txt"))
                {
                    lobjStreamWriter.WriteLine(objStringBuilder.ToString());
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while creating binary dump." + ex.Message);
            }
        }

        /// <summary>
        /// Replays the dumped packets into the processing queue, pausing 10 ms between them. It
        /// starts StartTALRELIABcastByteProcessingThread first when the queue does not exist yet.
        /// </summary>
        public void ReleaseBinaryData()
        {
            if (mobjByteArrayProcessingQueue == null)
            {
                StartTALRELIABcastByteProcessingThread();
            }
            using (StreamReader lobjStreamReader = new StreamReader("FileBinaryDump.txt"))
            {
                string line;
                while ((line = lobjStreamReader.ReadLine()) != null)
                {
                    // Reverses DumpBinarydate's format: "0,255,7" yields the three bytes 0, 255
                    // and 7. A blank line gives one empty part, which Convert.ToInt16 rejects; the
                    // exception leaves this method, which has no catch.
                    string[] lStrArr = line.Split(new char[] { ',' });
                    byte[] lByteArray = new byte[lStrArr.Length];
                    for (int i = 0; i < lStrArr.Length; i++)
                    {
                        lByteArray[i] = (byte)Convert.ToInt16(lStrArr[i]);
                    }
                    mobjByteArrayProcessingQueue.Enqueue(lByteArray);
                    // The 10 ms pause paces the replay. The method blocks its caller until the
                    // whole file is queued, while the worker decodes in parallel.
                    Thread.Sleep(10);
                }
            }
        }
    }
}
