/*
 * Receives market-data datagrams from a UDP multicast group and sends each one to a parser chosen
 * by its message type. GetInstance creates the single instance and records the group, interface,
 * port and market in static fields. StartProcess then binds, joins the group and starts an async
 * receive loop that parses each datagram on the callback thread. Time broadcasts are passed to
 * subscribers through onMessageReceive. Separately, DumpBinarydate appends raw packets to a text
 * file, and ReleaseBinaryData replays that file through a queue drained by a background thread.
 */
using System.Net;
using System.Net.Sockets;
using System;
using System.Collections.Concurrent;
using System.Threading;
using System.IO;
using System.Text;
using DirectMessageController;
namespace ZALVITROCommodityDirectController
{
    public class ZALVITROCommodityDirectController
    {
        private const short mintMessage_Type = 0;
        #region DataMembers

        //variables for the UDP
        private UdpClient mobjUDPClient;
        /// <summary>
        /// These statics are set only by the first GetInstance call, and StartBcastReading reads
        /// them.
        /// </summary>
        private static IPAddress mobjUDPIPAddressToListen;
        private static IPAddress mobjUDPInterfaceIP;
        private IPEndPoint mobjUDPIPEndPoint;
        public delegate void MyEventDelegate(MyEventArgs args);
        /// <summary>
        /// Raised by sendData; subscribers run on whichever thread parsed the packet.
        /// </summary>
        public event MyEventDelegate onMessageReceive;
        private static int mintUDPPortToListen;


        //Thread for PackByte Conversion
        private Thread mobjByteArrayProcessingThread;
        /// <summary>
        /// Null until ReleaseBinaryData first starts the worker; after that it is filled by the
        /// replay loop and drained by StartByteProcessingData.
        /// </summary>
        private ConcurrentQueue<byte[]> mobjByteArrayProcessingQueue;

        //stop server.
        public bool mblnStopServer = false;

        private DataCollection gobjDataCollection;

        /// <summary>
        /// Creates the collection lazily on first access; StartProcess applies the same null check.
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
        #endregion

        #region Constructor
        /// <summary>
        /// Private, so the only way to get an instance is GetInstance.
        /// </summary>
        ZALVITROCommodityDirectController()
        {

        }
        #endregion

        #region Func
        /// <summary>
        /// Holds the single instance shared by GetInstance and any other code in the assembly.
        /// </summary>
        static internal ZALVITROCommodityDirectController gobjZALVITROCommodityDirectController;

        /// <summary>
        /// Getting an instance for the Controller
        /// </summary>
        /// <param name="pobjUDPIPAddressToListen"></param>
        /// <param name="pobjUDPInterfaceIP"></param>
        /// <param name="pintUDPPortToListen"></param>
        /// <returns></returns>
        public static ZALVITROCommodityDirectController GetInstance(IPAddress pobjUDPIPAddressToListen, IPAddress pobjUDPInterfaceIP, int pintUDPPortToListen,int pintMarket)
        {
            try
            {
                
                // Only the first call creates the instance and stores its arguments. Later calls
                // return the existing one and ignore every argument, so a first call with market 3
                // keeps the divisor at 10000 even if a later call passes another market.
                if (gobjZALVITROCommodityDirectController == null)
                {
                    gobjZALVITROCommodityDirectController = new ZALVITROCommodityDirectController();
                    mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                    mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                    mintUDPPortToListen = pintUDPPortToListen;
                    Global.Market = pintMarket;
                    // Market 3 divides prices by 10000; any other market divides by 100.
                    if (pintMarket == 3)
                    {
                        Global.PriceDivisior = 10000;
                    }
                    else
                    {
                        Global.PriceDivisior = 100;
                    }
                    return gobjZALVITROCommodityDirectController;
                }
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error while GetInstance : " + Ex.Message);
            }
            // Reached on every later call, returning the existing instance, and after an
            // exception, returning whatever was assigned before it.
            return gobjZALVITROCommodityDirectController;
        }

        /// <summary>
        /// Starting the Process
        /// </summary>
        public string StartProcess()
        {
            // Returns a status string instead of throwing: "Server Connected..." on success or the
            // exception message on failure.
            string lstrStatus = string.Empty;
            try
            {
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }
                lstrStatus = StartBcastReading();
            }
            catch (Exception ex)
            {
                lstrStatus = "Error In StartProcess : " + ex.Message;
                Global.WriteToLogFile(lstrStatus);
            }

            return lstrStatus;
        }

        /// <summary>
        /// ReleaseBinaryData calls this first when the queue does not exist yet; it is not
        /// called from StartProcess, so live packets skip this queue.
        /// </summary>
        private void StartTALRELIABcastByteProcessingThread()
        {
            try
            {
                // A fresh queue replaces any earlier one, which is why callers check for null
                // before calling this.
                mobjByteArrayProcessingQueue = new ConcurrentQueue<byte[]>();
                mobjByteArrayProcessingThread = new Thread(new ThreadStart(StartByteProcessingData));
                mobjByteArrayProcessingThread.Name = "IMLBSECommodityBroadcastByteProcesing";
                // Above-normal priority lets replayed packets be handled promptly while the replay
                // loop paces them.
                mobjByteArrayProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjByteArrayProcessingThread.Start();
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error In StartTALRELIABcastByteProcessingThread : " + ex.Message);
            }
        }

        #region StartProcessingBytesData()
        /// <summary>
        /// Polls the queue: drains everything present, sleeps 20 ms, and repeats. The stop flag is
        /// checked only between drains, so a stop request waits for the current backlog to finish.
        /// </summary>
        private void StartByteProcessingData()
        {
            Console.WriteLine(" Process Byte Data Thread Entered!!!! ");
            Byte[] lArrbytebyteArrayPostObject = null;
            while (!mblnStopServer)
            {

                try
                {
                    while (mobjByteArrayProcessingQueue.Count > 0)
                    {
                        try
                        {
                            // When TryDequeue fails, the out value is set to null, so the null
                            // check skips it.
                            mobjByteArrayProcessingQueue.TryDequeue(out lArrbytebyteArrayPostObject);
                            if (lArrbytebyteArrayPostObject != null)
                            {
                                ProcessMessage(lArrbytebyteArrayPostObject);
                            }
                        }
                        catch (Exception Exp)
                        {
                            Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + Exp.Message);
                        }
                    }
                }
                catch (Exception Exp)
                {
                    Global.WriteToLogFile("Error while iterating through a record in StartProcessingBytesData!!! " + Exp.Message);
                }
                Thread.Sleep(20);
            }
            // Reached only after mblnStopServer is set; the thread then ends normally.
            Console.WriteLine(" Process Byte Data Thread Exiting!!!! ");
        }
        #endregion
        /// <summary>
        /// Copies the first 4 bytes and always reverses them, whatever the formatter flags say, so
        /// on a little-endian host the type is read big-endian. For example 00 00 07 E4 becomes
        /// 2020, MarketPicture. Working on a copy leaves the packet unchanged for the parser, which
        /// reads the type again. A packet shorter than 4 bytes throws in Array.Copy and is logged.
        /// </summary>
        private void ProcessMessage(byte[] pobjReceivedBytes)
        {
            try
            {
                byte[] lobjMessageTypeBytes = new byte[4];
                Array.Copy(pobjReceivedBytes, lobjMessageTypeBytes, 4);
                Array.Reverse(lobjMessageTypeBytes);
                int lintMessageType = BitConverter.ToInt32(lobjMessageTypeBytes, 0);
                switch (lintMessageType)
                {
                    case (int)ZalvitroCommMessageType.MarketPicture:
                        {
                            //MarketPicture
                            CommodityDirectMarketPictureBCast lobjCommdirmkt = new CommodityDirectMarketPictureBCast();
                            lobjCommdirmkt.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case (int)ZalvitroCommMessageType.SpreadMarketPicture:
                        {
                            COMMDirectMarketPictureSpreadBCast lobjBoundarydirmkt = new COMMDirectMarketPictureSpreadBCast();
                            lobjBoundarydirmkt.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    case (int)ZalvitroCommMessageType.OpenIntrest:
                        {
                            //OpenIntrestBCast
                            CommodityOpenIntrestBCast lobjOpenIntrestBCast = new CommodityOpenIntrestBCast();
                            lobjOpenIntrestBCast.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    // This code is parsed with the same open-interest parser as OpenIntrest.
                    case (int)ZalvitroCommMessageType.OpenIntrestNFCast:
                        {
                            //OpenIntrestNFCast
                            CommodityOpenIntrestBCast lobjOpenIntrestBCast = new CommodityOpenIntrestBCast();
                            lobjOpenIntrestBCast.MessageProcess(pobjReceivedBytes);
                            break;
                        }
                    // This is the only case whose parsed object is passed to subscribers, tagged
                    // with its type.
                    case (int)ZalvitroCommMessageType.TimeBcast:
                        {
                            //Nondealable time cast
                            NFCast.TimeBCast lobjNFTBcast = new NFCast.TimeBCast();
                            lobjNFTBcast.MessageProcess(pobjReceivedBytes);
                            sendData(lobjNFTBcast, typeof(NFCast.TimeBCast));
                            break;
                        }
                    default:
                        {
                            // Any code without a case, AuctionMarketPicture included, is only
                            // logged.
                            Global.WriteToLogFile("ZALVITRO Commodity Unhandled Code : " + lintMessageType);
                            break;
                        }


                }
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + Ex.Message);
            }
        }
        /// <summary>
        /// The steps run in order: create the socket, allow address reuse, bind to the interface
        /// address and port, join the group, then post the first receive.
        /// </summary>
        private string StartBcastReading()
        {
            string lstrStatus = string.Empty;
            try
            {
                // The local endpoint uses the interface IP; the group address is used only in the
                // join.
                mobjUDPIPEndPoint = new IPEndPoint(mobjUDPInterfaceIP, mintUDPPortToListen);
                mobjUDPClient = new UdpClient(mobjUDPIPEndPoint.AddressFamily);
                // ReuseAddress is set before the socket is bound, so it applies to that bind.
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                mobjUDPClient.Client.Bind(mobjUDPIPEndPoint);
               mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen);
                // One receive is outstanding at a time; each callback posts the next, so datagrams
                // are handled one after another.
                mobjUDPClient.BeginReceive(ReceiveCallback, null);
                lstrStatus = "Server Connected...";
            }
            catch (System.Exception ex)
            {
                lstrStatus = ex.Message;
                Global.WriteToLogFile(lstrStatus);
            }
            return lstrStatus;
        }

        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            // A throw here, for example after the socket is closed, is logged and the next
            // receive is still started.
            try
            {
                // EndReceive replaces mobjUDPIPEndPoint with the sender's endpoint.
                Byte[] lobjReceivedBytes = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);

                // Parsing finishes before the next receive is posted, so slow parsing delays
                // reading further datagrams.
                ProcessMessage(lobjReceivedBytes);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback : " + ex.Message);
            }
            try
            {
                mobjUDPClient.BeginReceive(ReceiveCallback, null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback BeginReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Copies the event to a local before invoking it. An exception thrown by a handler goes
        /// back to ProcessMessage, which logs it.
        /// </summary>
        public void sendData(Object lobjSubStructure, Type pMessageType)
        {
            if (onMessageReceive != null)
            {
                MyEventDelegate handler = onMessageReceive;
                MyEventArgs mt = new MyEventArgs();
                mt.objMessage = lobjSubStructure;
                mt.objMessageType = pMessageType;
                handler(mt);
            }
        }
        /// <summary>
        /// Writes one packet per line as comma-separated decimal byte values, appended to
        /// FileBinaryDump.txt in the working directory. For example {7,228,0} becomes "7,228,0",
        /// and an empty packet becomes an empty line.
        /// </summary>
        public void DumpBinarydate(byte[] pobjDebugHelperPacket)
        {
            try
            {
                #region Addtion of Data from byte to String for debugging.
                StringBuilder lobjByteBuilder = new StringBuilder();
                for (long i = 0; i < pobjDebugHelperPacket.Length; i++)
                {
                    lobjByteBuilder.Append(pobjDebugHelperPacket[i]);
                    lobjByteBuilder.Append(",");
                }
                // Removes the trailing comma left by the loop.
                if (lobjByteBuilder.Length > 0)
                {
                    lobjByteBuilder.Remove(lobjByteBuilder.Length - 1, 1);
                }
                using (StreamWriter lobjDump_File = File.AppendText("FileBinaryDump.txt"))
                {
                    lobjDump_File.WriteLine(lobjByteBuilder.ToString());
                }
                #endregion
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error while creating binary dump." + Ex.Message);
            }
        }
        /// <summary>
        /// Replays the dump file line by line as packets, starting the worker thread first if the
        /// queue does not exist. It sleeps 10 ms after each enqueue to pace the replay. Exceptions
        /// from reading or parsing the file are not caught here.
        /// </summary>
        public void ReleaseBinaryData()
        {
            if (mobjByteArrayProcessingQueue == null)
            {
                StartTALRELIABcastByteProcessingThread();
            }
            using (System.IO.StreamReader sr = new System.IO.StreamReader("FileBinaryDump.txt"))
            {
                string line;
                while ((line = sr.ReadLine()) != null)
                {
                    string[] leachstring = line.Split(new Char[] { ',' });
                    Byte[] lobjReceivedBytes = new Byte[leachstring.Length];
                    // Every value on the line is copied into the replayed packet.
                    for (int i = 0; i < leachstring.Length; i++)
                    {
                        // Each field must be a decimal number; values 0–255 written by the dump
                        // convert back to the same byte.
                        lobjReceivedBytes[i] = (byte)Convert.ToInt16(leachstring[i]);
                    }
                    // Processing happens on the worker thread, not in this loop.
                    mobjByteArrayProcessingQueue.Enqueue(lobjReceivedBytes);
                    Thread.Sleep(10);
                }
            }
        }
        #endregion
    }
}
