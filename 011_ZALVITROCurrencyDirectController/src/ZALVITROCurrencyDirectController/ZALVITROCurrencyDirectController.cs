/*
 * Receives a UDP multicast broadcast, picks a decoder from each packet's first four bytes and
 * raises onMessageReceive with the decoded objects. One instance, created by GetInstance, holds
 * the socket settings. StartProcess then builds the DataCollection, binds, joins the group and
 * starts asynchronous receiving. Each ReceiveCallback decodes its packet on the callback thread
 * before re-arming the receive. Decoders call back into this instance's sendData, which invokes
 * subscribers synchronously. A separate queue and worker thread replay packets saved by
 * DumpBinarydate through the same ProcessMessage path when ReleaseBinaryData is called.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Text;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Collections.Concurrent;
using ZALVITROCurrencyDirectController;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    public class ZALVITROCurrencyDirectController // collection of streaming data (Sensex, projection etc...)
    {
        // Properties
        private const Int16 mintMessage_Type = 0;
        private UdpClient mobjUDPClient; // The Receiver
        /// <summary>
        /// The socket settings are static, set by the first GetInstance call and read by
        /// StartBcastReading.
        /// </summary>
        private static IPAddress mobjUDPIPAddressToListen; // Multicast Address to Listen
        private static IPAddress mobjUDPInterfaceIP; // Ip address of switch to listen on...
        /// <summary>
        /// Also passed by ref to EndReceive, which overwrites it with the sender's endpoint on
        /// every packet.
        /// </summary>
        private IPEndPoint mobjUDPIPEndPoint; // To receive from whatever..
        private static Int32 mintUDPPortToListen; // Required Port to Listen on...

        private Thread mobjByteArrayProcessingThread; //Thread to process bytearray distributed by...
        /// <summary>
        /// Within this class it is fed only by ReleaseBinaryData and drained by the worker thread;
        /// it stays null until that thread is started.
        /// </summary>
        private ConcurrentQueue<Byte[]> mobjByteArrayProcessingQueue; //... this collection
        /// <summary>
        /// Setting this makes the worker loop exit after its current pass; the UDP receive path
        /// never checks it.
        /// </summary>
        public bool mblnStopServer = false;
        private DataCollection gobjDataCollection;
        // end

        //Add handler for MyEvent;
        private MyEventDelegate handler;
        public delegate void MyEventDelegate(MyEventArgs args);

        //Register and Unregister Events
        public event MyEventDelegate onMessageReceive
        {
            // Lock-free subscribe: combine onto the current list and swap it in with
            // CompareExchange. If another thread changed handler meanwhile, the exchange returns
            // that newer list and the loop retries on it.
            add
            {
                MyEventDelegate origHandler = handler, newHandler;
                do
                {
                    newHandler = (MyEventDelegate)Delegate.Combine(origHandler, value);
                    origHandler = Interlocked.CompareExchange
                        (ref handler, newHandler, origHandler);
                }
                while (origHandler != newHandler);
            }
            // Same retry loop for unsubscribing; removing a delegate that isn't subscribed leaves
            // the list unchanged.
            remove
            {
                MyEventDelegate origHandler = handler, newHandler;
                do
                {
                    newHandler = (MyEventDelegate)Delegate.Remove(origHandler, value);
                    origHandler = Interlocked.CompareExchange
                        (ref handler, newHandler, origHandler);
                }
                while (origHandler != newHandler);
            }
        }

        // Constructor
        ZALVITROCurrencyDirectController() { }

        // Get Instance
        internal static ZALVITROCurrencyDirectController gobjZALVITROCurrencyDirectController = null;
        /// <summary>
        /// Only the first call creates the instance and stores the addresses, port and market.
        /// Later calls return that instance and ignore their arguments.
        /// </summary>
        public static ZALVITROCurrencyDirectController GetInstance(IPAddress pobjUDPIPAddressToListen,
                                    IPAddress pobjUDPInterfaceIP,
                                    Int32 pintUDPPortToListen, Int32 pintMarket)
        {
            try
            {
                if (gobjZALVITROCurrencyDirectController == null)
                {
                    gobjZALVITROCurrencyDirectController = new ZALVITROCurrencyDirectController();
                    mobjUDPIPAddressToListen = pobjUDPIPAddressToListen;
                    mobjUDPInterfaceIP = pobjUDPInterfaceIP;
                    mintUDPPortToListen = pintUDPPortToListen;

                    Global.Market = pintMarket;

                    // Market 3 sets the global price divisor to 10000; any other market value sets
                    // it to 100.
                    if (pintMarket == 3)
                    {
                        // Currency PriceDivisior is = 10000
                        Global.PriceDivisior = 10000;
                    }
                    else
                    {
                        // Others PriceDivisior is = 100
                        Global.PriceDivisior = 100;
                    }
                    return gobjZALVITROCurrencyDirectController;
                }
                else
                    return gobjZALVITROCurrencyDirectController;
            }
            catch (Exception Ex)
            {
                Global.WriteToLogFile("Error while GetInstance : " + Ex.Message);
            }
            // Reached only after an exception; whatever instance was assigned by then, possibly
            // null, is returned.
            return gobjZALVITROCurrencyDirectController;
        }

        // Start Function
        public string StartProcess()
        {
            // The result is either "Server Connected..." or an error text. Nothing is thrown, so
            // callers must inspect the string.
            string report = String.Empty;
            try
            {
                // The collection must exist before receiving starts, because the decoders look up
                // scrip codes in it.
                if (gobjDataCollection == null)
                {
                    gobjDataCollection = new DataCollection();
                }

                report = StartBcastReading();
            }
            catch (Exception ex)
            {
                report = "Error In StartProcess : " + ex.Message;
                Global.WriteToLogFile(report);
            }

            return report;
        }

        /// <summary>
        /// Builds the collection lazily, so a read through this property never returns null.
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

        // Start Thread to process bytes as and when they come in
        private void StartTALRELIABcastByteProcessingThread()
        {
            try
            {
                // A new queue on every call; the worker reads this field, so it must be assigned
                // before the thread starts.
                mobjByteArrayProcessingQueue = new ConcurrentQueue<Byte[]>();

                mobjByteArrayProcessingThread = new Thread(StartByteProcessingData);
                mobjByteArrayProcessingThread.Name = "IMLBSECURRBroadcastByteProcesing";
                mobjByteArrayProcessingThread.Priority = ThreadPriority.AboveNormal;
                mobjByteArrayProcessingThread.Start();
            }
            catch (Exception ex)
            {
                throw new Exception("Error In StartTALRELIABcastByteProcessingThread : " + ex.Message);
            }
        }

        // Process Queue of Byte Array for record fill
        private void StartByteProcessingData()
        {
            // Keep it in loop
            Console.WriteLine(" Process Byte Data Thread Entered!!!! ");
            Byte[] gobjByteArray = null;
            // Polls rather than blocks. It drains everything queued and then sleeps 25 ms, so a
            // newly queued packet can wait about that long.
            while (!mblnStopServer)
            {

                try
                {

                    while (mobjByteArrayProcessingQueue.Count > 0)
                    {
                        try
                        {
                            //Process only if there is a record.
                            mobjByteArrayProcessingQueue.TryDequeue(out gobjByteArray);
                            // TryDequeue leaves null when the queue was emptied first, so only
                            // non-null arrays are processed.
                            if (gobjByteArray != null)
                            {
                                ProcessMessage(gobjByteArray);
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

                // Additional Wait of 25 milliseconds before next iteration
                Thread.Sleep(25);
            }
            // The loop ends only when mblnStopServer is set, and the thread then ends normally.
            Console.WriteLine(" Process Byte Data Thread Exiting!!!! ");
        }

        // Process Message on basis of Message Headers
        void ProcessMessage(Byte[] pobjReceivedBytes)
        {
            try
            {
                // Copy only first four bytes
                Byte[] MessageName = new Byte[4];
                // Packets shorter than four bytes make Array.Copy throw; the catch logs it and
                // drops the packet. The header is big-endian, and reversing assumes a
                // little-endian host for BitConverter. For example, bytes 00 00 07 D1 become D1 07
                // 00 00 and read as 2001, the TimeBcast code.
                Array.Copy(pobjReceivedBytes, MessageName, 4);

                // Reverse it for BigEndian to LittleEndian Conversion
                Array.Reverse(MessageName);

                // Convert to integer to identify the Message Header
                #pragma warning disable 219
                int MessageHeader = BitConverter.ToInt32(MessageName, 0);
                #pragma warning restore 219

                // Each case is a ZalvitroCurrencyMessageType value. Only the time broadcast is sent
                // from here; the other decoders raise their own events inside MessageProcess.
                switch (MessageHeader)
                {
                    // Get the Message Time
                    case (int)ZalvitroCurrencyMessageType.TimeBcast:
                        // Handle Time Broadcast
                        TimeBCast gobj_TimeBCast = new TimeBCast();
                        gobj_TimeBCast.MessageProcess(pobjReceivedBytes);

                        //Fire event now
                        sendData(gobj_TimeBCast, typeof(TimeBCast));
                        break;
                    // Market-picture records are sent from inside MessageProcess, one per record
                    // that has a known scrip code.
                    case (int)ZalvitroCurrencyMessageType.MarketPicture:
                        //Handling of Streaming data
                        DirectMarketPictureBCast gobj_DirectMarketPictureBCast = new DirectMarketPictureBCast();
                        gobj_DirectMarketPictureBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroCurrencyMessageType.SpreadMarketPicture:
                        DirectMarketPictureSpreadBCast gobj_DirectMarketPictureSpreadBCast = new DirectMarketPictureSpreadBCast();
                        gobj_DirectMarketPictureSpreadBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    // Both index codes share one decoder, so subscribers see the same message type
                    // for either.
                    case (int)ZalvitroCurrencyMessageType.SensexBroadCast:
                    case (int)ZalvitroCurrencyMessageType.AllIndicesBroadNFCast:
                        SensexBroadCast gobj_SensexBroadCast = new SensexBroadCast();
                        gobj_SensexBroadCast.MessageProcess(pobjReceivedBytes);
                        break;
                    // Both open-interest codes use OpenIntrestBCast.
                    case (int)ZalvitroCurrencyMessageType.OpenIntrestNFCast:
                        OpenIntrestBCast gobj_OpenIntrestNFCast = new OpenIntrestBCast();
                        gobj_OpenIntrestNFCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroCurrencyMessageType.OpenIntrest:
                        OpenIntrestBCast gobj_OpenIntrestBCast = new OpenIntrestBCast();
                        gobj_OpenIntrestBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    case (int)ZalvitroCurrencyMessageType.RBIRefRate:
                        RBIReferenceRateBCast gobj_RBIReferenceRateBCast = new RBIReferenceRateBCast();
                        gobj_RBIReferenceRateBCast.MessageProcess(pobjReceivedBytes);
                        break;
                    // These recognised codes and the four raw values below are dropped without
                    // logging; only codes not listed here reach the default branch and get logged.
                    case (int)ZalvitroCurrencyMessageType.AuctionMarketPicture:
                    case (int)ZalvitroCurrencyMessageType.PostClosingIndexBroadcast:
                    case (int)ZalvitroCurrencyMessageType.IndexBroadcast:
                    case (int)ZalvitroCurrencyMessageType.SensexFutureBroadCast:
                    case (int)ZalvitroCurrencyMessageType.SensexDetailBroadCast:
                    case (int)ZalvitroCurrencyMessageType.AllIndicesDetailBroadcast:
                    case (int)ZalvitroCurrencyMessageType.AllIndicesBroadCast:
                    case (int)ZalvitroCurrencyMessageType.MarginPercentageBroadcast:
                    case -1057700476:
                    case -1057700220:
                    case -1057695100:
                    case -1057689980:
                        break;
                    default:
                        Global.WriteToLogFile("Unhandled Code : " + MessageHeader);
                        break;
                }

            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While ProcessMessage : " + ex.Message);
            }
        }

        // Start Broadcast Reading
        private string StartBcastReading()
        {
            string blnSubscribed = String.Empty;
            try
            {
                // The local endpoint is the interface address and port; the multicast group is
                // joined after binding.
                mobjUDPIPEndPoint = new IPEndPoint(mobjUDPInterfaceIP, mintUDPPortToListen);
                //Create UDPClient and initialize it with endpoint
                mobjUDPClient = new UdpClient(mobjUDPIPEndPoint.AddressFamily);
                // ReuseAddress has to be set before Bind to apply; it lets other sockets bind the
                // same port.
                mobjUDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
                mobjUDPClient.Client.Bind(mobjUDPIPEndPoint);

                //Subscribe to multicast group
                mobjUDPClient.JoinMulticastGroup(mobjUDPIPAddressToListen);
                // Start Asynchronous receiving which triggers event on action
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
                blnSubscribed = "Server Connected...";
            }
            catch (Exception Ex)
            {
                blnSubscribed = Ex.Message;
                Global.WriteToLogFile(blnSubscribed);
            }
            return blnSubscribed;
        }


        // Receive Callback
        private void ReceiveCallback(IAsyncResult pobjIAsyncResult)
        {
            // Return ByteArray with EndPoint...
            try
            {
                // EndReceive returns one datagram and fills mobjUDPIPEndPoint with its sender.
                // Decoding happens right here, so the next receive starts only after this packet
                // and its subscribers finish.
                Byte[] objBytes = mobjUDPClient.EndReceive(pobjIAsyncResult, ref mobjUDPIPEndPoint);

                ProcessMessage(objBytes);
            }
            catch (ObjectDisposedException)
            {
                // Once the client is disposed, the receive loop ends because no new BeginReceive
                // is issued.
                return;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback : " + ex.Message);
            }

            // Re-armed even after a decoding error, so one bad packet does not stop reception. If
            // BeginReceive itself fails, reception stops with only a log line.
            try
            {
                // Start Asynchronous receiving which triggers event on action
                mobjUDPClient.BeginReceive(new AsyncCallback(ReceiveCallback), null);
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while ReceiveCallback : " + ex.Message);
            }
        }

        public void sendData(Object lobjSubStructure, System.Type pMessageType)
        {
            // Subscribers run on the calling thread, either the receive callback or the worker. An
            // exception from one propagates back to the decoder that called.
            if (handler != null)
            {
                MyEventDelegate myDelegate = handler;
                MyEventArgs arg = new MyEventArgs();
                arg.objMessage = lobjSubStructure;
                arg.objMessageType = pMessageType;
                myDelegate(arg);
            }

        }

        // To Dump Binary Data...
        public void DumpBinarydate(byte[] pobjDebugHelperPacket)
        {
            try
            {
                StringBuilder strbld = new StringBuilder();
                // Writes the packet as comma-separated decimal byte values, one line per call,
                // appended to FileBinaryDump.txt in the working directory; for example {0, 7, 209}
                // becomes "0,7,209".
                for (int intMsgIdx = 0; intMsgIdx < (pobjDebugHelperPacket.Length); intMsgIdx++)
                {
                    strbld.Append(pobjDebugHelperPacket[intMsgIdx].ToString());
                    strbld.Append(",");
                }
                // Drops the trailing comma; an empty packet writes an empty line.
                if (strbld.Length > 0)
                {
                    strbld.Remove(strbld.Length - 1, 1);
                }
                // Create sample file containing the Binary Structure in String format...
                // To be utilized later for profiling the speed.
                using (StreamWriter sw = File.AppendText("FileBinaryDump.txt"))
                {
                    sw.WriteLine(strbld.ToString());
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while creating binary dump." + ex.Message);
            }
        }

        // To Re-execute BinaryData...
        public void ReleaseBinaryData()
        {
            // Creates the queue and the worker on first use; later calls reuse them.
            if (mobjByteArrayProcessingQueue == null)
            {
                StartTALRELIABcastByteProcessingThread();
            }
            using (StreamReader sr = new StreamReader("FileBinaryDump.txt"))
            {
                String sRecord;
                while ((sRecord = sr.ReadLine()) != null)
                {
                    string[] sarBytes = sRecord.Split(',');
                    byte[] barBytes = new byte[sarBytes.Length];
                    for (int iLoop = 0; iLoop < sarBytes.Length; iLoop++)
                    {
                        // Each value is parsed as Int16 and then cast to byte, so the lines must
                        // have the format DumpBinarydate writes.
                        barBytes[iLoop] = (byte)Convert.ToInt16(sarBytes[iLoop]);
                    }
                    mobjByteArrayProcessingQueue.Enqueue(barBytes);
                    // The 10 ms gap paces the replay at a fixed rate, not at the times the packets
                    // arrived.
                    System.Threading.Thread.Sleep(10);

                }
            }
        }
    }
}
