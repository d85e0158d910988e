/*
 * Runs an IPv4 TCP server that accepts clients, reads newline-delimited text from each of them,
 * and sends text or bytes to one client or to all of them. Every outcome is reported through
 * events. Listen binds the listener and starts an asynchronous accept loop. Each accepted socket
 * gets a clsgState, is stored in gobjList under its Unique_Index, and gets its own receive loop.
 * Receive callbacks join chunks into lines per client, while send, broadcast and disconnect calls
 * find clients in the same dictionary. Lookups and changes of gobjList are taken under a lock on
 * the dictionary itself, and broadcasts and shutdowns loop over a copy taken under that lock.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Net;
using System.Net.Sockets;

public class ServerSocket
{
    /// <summary>
    /// Live connections keyed by clsgState.Unique_Index. Accept adds entries,
    /// DisconnectSocket(long) and the zero-byte branch of MessageReceive remove them, and
    /// DisconnectSocket() clears them all; code touching it should lock on this same object.
    /// </summary>
    public Dictionary<long, clsgState> gobjList = new Dictionary<long, clsgState>();
    /// <summary>
    /// Backing delegates for the public events below; each is raised only after a null check, so an
    /// event with no subscribers is skipped.
    /// </summary>
    private socketDataArrivalHandler SocketMessageDataReceiveEvent;
    private socketSendCompleteHandler MessageSentCompleteEvent;
    private socketErrorHandler SocketErrorEvent;
    private socketAcceptHandler SocketListenEvent;
    private socketConnectHandler SocketDisConnectEvent;
    private socketConnectHandler SocketDisconnectingEvent;
    private ServerStarted SocketStartedEvent;

    /// <summary>
    /// Listening socket; null until Listen runs and again after DisconnectSocket(), which is what
    /// stops Accept from re-arming itself.
    /// </summary>
    private Socket gobjSocket;
    /// <summary>
    /// Set by the second constructor and overwritten by Listen; exposed through RemoteHostname and
    /// RemotePort.
    /// </summary>
    private string gstrIPAddress = null;
    private int gintPort = 0;

    public ServerSocket()
    {

    }

    /// <summary>
    /// Only records address and port; no socket is opened until Listen, which takes its own address
    /// and port and replaces these.
    /// </summary>
    public ServerSocket(string lstrLocalIPAddress, int lintPort)
    {
        gstrIPAddress = lstrLocalIPAddress;
        gintPort = lintPort;
    }

    public event socketDataArrivalHandler SocketMessageDataReceive
    {
        add
        {
            // Lock-free subscribe: read the current delegate, build the combined one, and swap it
            // in only if the field still holds what was read; if another thread changed it
            // meanwhile, CompareExchange returns that newer value and the loop retries from it, so
            // concurrent subscriptions are not lost.
            var handler = SocketMessageDataReceiveEvent;
            socketDataArrivalHandler initial;
            do
            {
                initial = handler;
                var prior = (socketDataArrivalHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(
                    ref SocketMessageDataReceiveEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            // Same retry loop as add, using Delegate.Remove; removing a handler that was never
            // added leaves the delegate unchanged.
            var handler = SocketMessageDataReceiveEvent;
            socketDataArrivalHandler initial;
            do
            {
                initial = handler;
                var prior = (socketDataArrivalHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketMessageDataReceiveEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Raised from the send callback with the byte count of each finished send; the handler is not
    /// told which client it was.
    /// </summary>
    public event socketSendCompleteHandler MessageSentComplete
    {
        add
        {
            var handler = MessageSentCompleteEvent;
            socketSendCompleteHandler initial;
            do
            {
                initial = handler;
                var prior = (socketSendCompleteHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref MessageSentCompleteEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = MessageSentCompleteEvent;
            socketSendCompleteHandler initial;
            do
            {
                initial = handler;
                var prior = (socketSendCompleteHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref MessageSentCompleteEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Receives text descriptions of failures; most methods report exceptions here instead of
    /// throwing, so with no subscriber such errors pass silently.
    /// </summary>
    public event socketErrorHandler SocketError
    {
        add
        {
            var handler = SocketErrorEvent;
            socketErrorHandler initial;
            do
            {
                initial = handler;
                var prior = (socketErrorHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketErrorEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = SocketErrorEvent;
            socketErrorHandler initial;
            do
            {
                initial = handler;
                var prior = (socketErrorHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketErrorEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Raised for each accepted client that is still connected, after its first receive has been
    /// started.
    /// </summary>
    public event socketAcceptHandler SocketListen
    {
        add
        {
            var handler = SocketListenEvent;
            socketAcceptHandler initial;
            do
            {
                initial = handler;
                var prior = (socketAcceptHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketListenEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = SocketListenEvent;
            socketAcceptHandler initial;
            do
            {
                initial = handler;
                var prior = (socketAcceptHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketListenEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Raised after a client has been removed from gobjList and closed; from Accept it can also
    /// carry a state whose socket was never set.
    /// </summary>
    public event socketConnectHandler SocketDisconnect
    {
        add
        {
            var handler = SocketDisConnectEvent;
            socketConnectHandler initial;
            do
            {
                initial = handler;
                var prior = (socketConnectHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketDisConnectEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = SocketDisConnectEvent;
            socketConnectHandler initial;
            do
            {
                initial = handler;
                var prior = (socketConnectHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketDisConnectEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Raised before a client is removed and closed, while its state is still in gobjList.
    /// </summary>
    public event socketConnectHandler SocketDisconnecting
    {
        add
        {
            var handler = SocketDisconnectingEvent;
            socketConnectHandler initial;
            do
            {
                initial = handler;
                var prior = (socketConnectHandler)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketDisconnectingEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = SocketDisconnectingEvent;
            socketConnectHandler initial;
            do
            {
                initial = handler;
                var prior = (socketConnectHandler)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketDisconnectingEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Raised by Listen once the accept loop has started, not when a client connects.
    /// </summary>
    public event ServerStarted SocketStarted
    {
        add
        {
            var handler = SocketStartedEvent;
            ServerStarted initial;
            do
            {
                initial = handler;
                var prior = (ServerStarted)System.Delegate.Combine(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketStartedEvent, prior, initial);
            } while (handler != initial);
        }
        remove
        {
            var handler = SocketStartedEvent;
            ServerStarted initial;
            do
            {
                initial = handler;
                var prior = (ServerStarted)System.Delegate.Remove(initial, value);
                handler = System.Threading.Interlocked.CompareExchange(ref SocketStartedEvent, prior, initial);
            } while (handler != initial);
        }
    }

    /// <summary>
    /// Accept closes at once any connection whose remote address string equals this; while it is
    /// null no address matches, so all connections are kept. Set it before Listen for it to apply
    /// to the first connections.
    /// </summary>
    public string LoadBalancerIP { get; set; }

    public string LocalHostname
    {
        get
        {
            // Asks for the local machine name on every read; nothing is cached.
            return Dns.GetHostName();
        }
    }

    /// <summary>
    /// Returns the address given to the constructor or Listen, which is the local address the
    /// listener binds to.
    /// </summary>
    public string RemoteHostname
    {
        get
        {
            return gstrIPAddress;
        }
    }

    public int RemotePort
    {
        get
        {
            return gintPort;
        }
    }

    /// <summary>
    /// Looks the client up under the lock and reports its socket's Connected flag, which reflects
    /// the state as of the last send or receive; an unknown index gives false.
    /// </summary>
    public bool Connected(long lintIndex)
    {
        clsgState lobjState;
        lock (gobjList) gobjList.TryGetValue(lintIndex, out lobjState);
        if (lobjState != null)
        {
            return lobjState.ServerSideClientSocket.Connected;
        }
        return false;
    }
    /// <summary>
    /// Appended to every string sent by the Send and BroadCast string overloads; the byte-array
    /// overloads send data as given, so callers must include any terminator themselves.
    /// </summary>
    string mstrMessageDelimitter = "\n";
    string mstrCompleteMessage = "";

    /// <summary>
    /// Binds, listens and starts accepting. Failures such as an unparsable address or a port in use
    /// go to SocketError rather than out of the method, and SocketStarted is then not raised.
    /// </summary>
    public void Listen(string lstrLocalIPAddress, int lintPort)
    {
        gstrIPAddress = lstrLocalIPAddress;
        gintPort = lintPort;
        // Create a TCP/IP socket.   
        gobjSocket = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
        try
        {
            modMain.WriteToLogFile("Starting Listning ");
            IPAddress ipa = IPAddress.Parse(gstrIPAddress);
            IPEndPoint ipo = new IPEndPoint(ipa, gintPort);
            gobjSocket.Bind(ipo);
            // Backlog of 50 pending connections waiting for Accept; beyond that the OS may refuse
            // new ones.
            gobjSocket.Listen(50);
            gobjSocket.NoDelay = true;           
            // Only one accept is outstanding at a time; Accept starts the next one itself once it
            // has handled this one.
            gobjSocket.BeginAccept(new AsyncCallback(Accept), this);
            modMain.WriteToLogFile("Listning for Client Connection " + DateTime.Now.ToString("HH:mm:ss.fffff"));
            if (SocketStartedEvent != null)
            {
                SocketStartedEvent();
            }
        }
        catch (Exception exc)
        {
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error in Listen. Exception = " + exc.Message);
            }
        }
    }

    #region Accept
    /// <summary>
    /// Completion callback for BeginAccept, run on a thread-pool thread. It finishes the accept,
    /// registers the client and starts reading from it, and then, while the listener still exists,
    /// re-arms BeginAccept so that one bad connection does not end the loop.
    /// </summary>
    private void Accept(IAsyncResult objAsyncResult)
    {
        Socket objClientSocket = null;
        // Created before the socket is known, so the disconnect branches below may raise
        // SocketDisconnect with a state whose socket is null and whose Unique_Index is 0.
        clsgState lobjStateInfo = new clsgState();
        try
        {
            if (gobjSocket != null)
            {
                try
                {
                    objClientSocket = gobjSocket.EndAccept(objAsyncResult);
                    if (objClientSocket != null)
                    {
                        // Connections from LoadBalancerIP are closed without being registered or
                        // raising any event.
                        if (((IPEndPoint)objClientSocket.RemoteEndPoint).Address.ToString() != LoadBalancerIP)
                        {
                            // Setting the socket also computes Unique_Index from its remote
                            // address and port, so this must come before the Add that uses it as
                            // key.
                            lobjStateInfo.ServerSideClientSocket = objClientSocket;
                            // Add throws if the key is already present; that exception lands in
                            // the catch below, is reported, and the accept loop still continues.
                            lock (gobjList) gobjList.Add(lobjStateInfo.Unique_Index, lobjStateInfo);

                            if (objClientSocket.Connected)
                            {
                                // Starts this client's receive loop; MessageReceive re-arms itself
                                // after each chunk and passes the same state, so the buffer and
                                // the partial line stay with the client.
                                objClientSocket.BeginReceive(lobjStateInfo.bBuffer, 0, lobjStateInfo.bBufferSize, SocketFlags.None, new AsyncCallback(MessageReceive), lobjStateInfo);
                                if (SocketListenEvent != null)
                                {
                                    SocketListenEvent(lobjStateInfo);
                                }
                            }
                            else
                            {
                                if (SocketDisConnectEvent != null)
                                {
                                    SocketDisConnectEvent(lobjStateInfo);
                                }
                            }
                        }
                        else
                        {
                            objClientSocket.Close();
                        }
                    }
                    else
                    {
                        if (SocketDisConnectEvent != null)
                        {
                            SocketDisConnectEvent(lobjStateInfo);
                        }
                    }
                }
                catch (Exception exc)
                {
                    if (SocketErrorEvent != null)
                    {
                        SocketErrorEvent("Error in Accept, but still Accepting New Connections. Exception = " + exc.Message);
                    }
                }
                // Runs after both success and handled failure. If the listener has been closed,
                // this call throws and the outer catch reports it; once DisconnectSocket() has set
                // gobjSocket to null, the null check above ends the loop quietly.
                gobjSocket.BeginAccept(new AsyncCallback(Accept), this); //Start accepting New Connections
            }
        }
        catch (Exception exc)
        {
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error in Accept, most likely the BeginAccept has gone for a toss which could be the cause of server getting stopped. Exception = " + exc.Message);
            }
        }
        

    }
    #endregion


    #region Connection Management

    /// <summary>
    /// Sends to the entry keyed 0 and encodes with Encoding.Default, while the indexed overloads
    /// encode with UTF-8.
    /// </summary>
    public void Send(string lstrData)
    {
        byte[] lbytArray = Encoding.Default.GetBytes(lstrData + mstrMessageDelimitter);
        SendData(lbytArray, 0);
    }

    /// <summary>
    /// Appends the delimiter, encodes as UTF-8 and sends to the client with this Unique_Index; an
    /// unknown index sends nothing.
    /// </summary>
    public void Send(string lstrData, long lintIndex)
    {
        byte[] lbytArray = Encoding.UTF8.GetBytes(lstrData + mstrMessageDelimitter);
        SendData(lbytArray, lintIndex);
    }

    /// <summary>
    /// Sends to the first client whose sTag equals the key; see SendData(byte[], String).
    /// </summary>
    public void Send(string lstrData, String pstrKey)
    {
        Byte[] lbytArray = Encoding.UTF8.GetBytes(lstrData + mstrMessageDelimitter);
        SendData(lbytArray, pstrKey);
    }

    public void Send(byte[] lbData)
    {
        SendData(lbData, 0);
    }

    /// <summary>
    /// Every client in gobjList receives the same UTF-8 line terminated by "\n".
    /// </summary>
    public void BroadCast(string lstrData)
    {
        Byte[] lbytArray = Encoding.UTF8.GetBytes(lstrData + mstrMessageDelimitter);
        SendBroadCast(lbytArray);
    }

    public void BroadCast(byte[] lbData)
    {
        SendBroadCast(lbData);
    }

    #region SendBroadcast version 2

    /// <summary>
    /// Copies the client list under the lock so that BeginSend and DisconnectSocket, which itself
    /// locks and removes entries, run outside it. A client whose BeginSend throws is disconnected
    /// and reported, and the loop goes on to the rest.
    /// </summary>
    public void SendBroadCast(byte[] bData)
    {
        clsgState lobjMyState = null;
        try
        {
            List<clsgState> lobjClients;
            lock (gobjList) lobjClients = gobjList.Values.ToList();
            foreach (var client in lobjClients)
            {
                lobjMyState = (clsgState)client;
                if (lobjMyState != null)
                {
                    try
                    {
                        lobjMyState.ServerSideClientSocket.BeginSend(bData, 0, bData.Length, SocketFlags.None, new AsyncCallback(SocketMessageSendComplete), lobjMyState);
                    }
                    catch (Exception exc)
                    {
                        DisconnectSocket(lobjMyState.Unique_Index);
                        if (SocketErrorEvent != null)
                        {
                            SocketErrorEvent("Error while sending broadcast asynchronouslly for " + lobjMyState.Unique_Index + " .Exception = " + exc.Message);
                        }
                    }
                }
            }
        }
        catch (Exception exc)
        {
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error in SendBroadcast .Exception = " + exc.Message);
            }
        }
    }
    #endregion

    /// <summary>
    /// Sends only when the index is found, the socket is set and it reports Connected; otherwise
    /// the call is silently ignored. BeginSend returns at once, and completion arrives in
    /// SocketMessageSendComplete.
    /// </summary>
    public void SendData(byte[] bData, long lintIndex)
    {
        clsgState lobjMyState;
        lock (gobjList) gobjList.TryGetValue(lintIndex, out lobjMyState);
        if (lobjMyState != null)
        {
            try
            {
                if (lobjMyState.ServerSideClientSocket != null)
                {
                    if (lobjMyState.ServerSideClientSocket.Connected)
                    {
                        lobjMyState.ServerSideClientSocket.BeginSend(bData, 0, bData.Length, SocketFlags.None, new AsyncCallback(SocketMessageSendComplete), lobjMyState);
                    }
                }
            }
            catch (Exception exc)
            {
                // A failing BeginSend drops the client at once, so a broken connection does not
                // stay in gobjList.
                if (lobjMyState != null)
                    DisconnectSocket(lobjMyState.Unique_Index);

                if (SocketErrorEvent != null)
                {
                    SocketErrorEvent("Error while sending data asynchronouslly for " + lobjMyState.Unique_Index + " .Exception = " + exc.Message);
                }
            }
        }
    }

    /// <summary>
    /// Linear search under the lock for the first entry whose sTag matches; Dictionary enumeration
    /// order is unspecified, so with duplicate tags it is not defined which client is chosen.
    /// Unique_Index is built from digits and is never negative, so -1 means not found.
    /// </summary>
    public void SendData(byte[] bData, String pstrKey)
    {
        long llngID = -1;
        lock (gobjList)
        foreach (KeyValuePair<long, clsgState> vkvpClient in gobjList)
        {
            if (vkvpClient.Value.sTag == pstrKey)
            {
                llngID = vkvpClient.Key;
                break;
            }
        }
        if (llngID < 0) return;

        clsgState lobjMyState;
        // The entry is looked up again under a fresh lock; if it was removed between the two
        // locks, lobjMyState is null and nothing is sent.
        lock (gobjList) gobjList.TryGetValue(llngID, out lobjMyState);
        if (lobjMyState != null)
        {
            try
            {
                if (lobjMyState.ServerSideClientSocket != null)
                {
                    if (lobjMyState.ServerSideClientSocket.Connected)
                    {
                        lobjMyState.ServerSideClientSocket.BeginSend(bData, 0, bData.Length, SocketFlags.None, new AsyncCallback(SocketMessageSendComplete), lobjMyState);
                    }
                }
            }
            catch (Exception exc)
            {
                if (lobjMyState != null)
                    DisconnectSocket(lobjMyState.Unique_Index);

                if (SocketErrorEvent != null)
                {
                    SocketErrorEvent("Error while sending data asynchronouslly for " + lobjMyState.Unique_Index + " .Exception = " + exc.Message);
                }
            }
        }
    }

    /// <summary>
    /// Completes a send started by SendData or SendBroadCast. EndSend is called only while the
    /// socket still reports Connected; if it fails, SocketError is raised and MessageSentComplete
    /// is not.
    /// </summary>
    private void SocketMessageSendComplete(IAsyncResult objAsyncResult)
    {
        clsgState lobjState = (clsgState)objAsyncResult.AsyncState;
        int lintBytesSent = 0;
        try
        {
            if (lobjState != null && lobjState.ServerSideClientSocket.Connected == true)
            {
                try
                {
                    lintBytesSent = lobjState.ServerSideClientSocket.EndSend(objAsyncResult);
                }
                catch (Exception exc)
                {
                    if (SocketErrorEvent != null)
                    {
                        SocketErrorEvent("Error in SocketMessageSendComplete .Exception = " + exc.Message);
                    }
                    return;
                }
                if (MessageSentCompleteEvent != null)
                {
                    MessageSentCompleteEvent(lintBytesSent);
                }
            }
        }
        catch (Exception exc)
        {
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error in SocketMessageSendComplete .Exception = " + exc.Message);
            }
        }
    }
    #endregion

    /// <summary>
    /// Completion callback for each BeginReceive. It finishes the read, treats a zero-byte read as
    /// the peer closing, turns the bytes into text lines, raises SocketMessageDataReceive for each
    /// line, and then starts the next read for the same client. Because the next read begins only
    /// after the handlers return, lines from one client are delivered one at a time and in order.
    /// </summary>
    private void MessageReceive(IAsyncResult objAsyncResult)
    {
        clsgState lobjState = (clsgState)objAsyncResult.AsyncState;
        bool lblnOK = true;
        byte[] lbytBuffer = null;
        int lintBytesRecove = 0;
        try
        {
            // A socket already marked disconnected is dropped without calling EndReceive.
            if (lobjState.ServerSideClientSocket.Connected == false)
            {
                DisconnectSocket(lobjState.Unique_Index);
                return;
            }
            
            lintBytesRecove = lobjState.ServerSideClientSocket.EndReceive(objAsyncResult);
            // Zero bytes from EndReceive means the peer closed its side; the client is torn down
            // here, and no further read is started.
            if (lintBytesRecove == 0 && (lobjState.ServerSideClientSocket.Connected == true))
            {
                try
                {
                    if (SocketDisconnectingEvent != null)
                    {
                        SocketDisconnectingEvent(lobjState);
                    }

                    // Linger on with a zero timeout makes Close abort the connection with a reset
                    // instead of waiting to flush unsent data.
                    LingerOption lingerOption = new LingerOption(true, 0);
                    lobjState.ServerSideClientSocket.LingerState = lingerOption;
                    lobjState.ServerSideClientSocket.Shutdown(SocketShutdown.Both);
                    lobjState.ServerSideClientSocket.Close();
                }
                catch (Exception ex)
                {

                }
                // Removal and SocketDisconnect run even if closing the socket threw, since that
                // exception is swallowed above.
                lock (gobjList) gobjList.Remove(lobjState.Unique_Index);
                if (SocketDisConnectEvent != null)
                {
                    SocketDisConnectEvent(lobjState);
                }
                return;
            }
            // bBuffer is reused by the next BeginReceive, so its bytes are copied out below before
            // that read starts.
            lbytBuffer = lobjState.bBuffer;
        }
        catch (Exception exc)
        {
            lblnOK = false;
            DisconnectSocket(lobjState.Unique_Index);//Force Disconnect If any Error in MessageReceive so that client can create new Connection
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error in MessageRecive .Exception = " + exc.Message);
            }
            return;
        }
        if (lblnOK)
        {
            // Copies exactly the bytes received, so decoding ignores stale data left in the
            // 8192-byte buffer by earlier reads.
            byte[] lbytMessage = new byte[lintBytesRecove];
            Array.Copy(lbytBuffer, lbytMessage, lintBytesRecove);
            // With no data subscriber, the bytes are dropped and not added to mstrCompleteMessage.
            if (SocketMessageDataReceiveEvent != null)
            {
                string[] strSeperator = new string[] { "\n" };
                string[] strArray;
                string message;
                string[] result;
                // Decoded with Encoding.Default, matching Send(string) but not the UTF-8 used by
                // the other string send overloads.
                message = Encoding.Default.GetString(lbytMessage);
                // Example: pending text "ab" and chunk "c\nde\nf" give "abc\nde\nf", which splits
                // into "abc", "de" and "f"; "abc" and "de" are raised and "f" becomes the new
                // pending text. A chunk ending in "\n" leaves an empty last part, so the pending
                // text is cleared.
                if (message.Contains("\n"))
                {
                    if (lobjState.mstrCompleteMessage.Length == 0)
                        lobjState.mstrCompleteMessage = message;
                    else
                        lobjState.mstrCompleteMessage += message;

                    result = lobjState.mstrCompleteMessage.Split(strSeperator, StringSplitOptions.None);

                    for (int i = 0; i < result.Length - 1; i++) //only till last but one, because the last part is not terminated by \n yet
                    {
                        // Blank lines and the exact text "HeartBeat" are consumed without raising
                        // the event; a "\r" before "\n" is not stripped and stays at the end of
                        // the delivered line.
                        if (!string.IsNullOrWhiteSpace(result[i]) && result[i] != "HeartBeat")
                        {
                            Console.WriteLine("In Socket Receive : " + result[i]);
                            SocketMessageDataReceiveEvent(result[i], lobjState);
                        }

                    }
                    lobjState.mstrCompleteMessage = result[result.Length - 1];
                }
                else //if message contains no \n then add it to already existing complete message of this loop 
                    //so that message which is only half due to buffered data can be completed
                {
                    lobjState.mstrCompleteMessage += message;
                }
            }
        }
        try
        {
            // Re-arms the read for the next chunk with the same state object.
            lobjState.ServerSideClientSocket.BeginReceive(lobjState.bBuffer, 0, lobjState.bBufferSize, SocketFlags.None, new AsyncCallback(MessageReceive), lobjState);
        }
        catch (Exception exc)
        {
            if (SocketErrorEvent != null)
            {
                SocketErrorEvent("Error while Receiving Message Asynchronouslly this may prohibit the user to Receive New Messages, hence has been disconnected for auto reconnection .Exception = " + exc.Message);
            }
            // The client is dropped because without a pending read it would sit in gobjList and
            // never receive again.
            if (lobjState != null)
                DisconnectSocket(lobjState.Unique_Index);
        }
    }

    /// <summary>
    /// Drops one client. It raises SocketDisconnecting while the client is still listed, removes it
    /// under the lock, closes its socket with a reset, and then raises SocketDisconnect. An unknown
    /// or already removed index does nothing, so repeated calls from the send and receive error
    /// paths have no further effect.
    /// </summary>
    public void DisconnectSocket(long lintItemindex)
    {
        if (gobjList.Count > 0)
        {
            clsgState lobjClientSckInfo;
            lock (gobjList) gobjList.TryGetValue(lintItemindex, out lobjClientSckInfo);
            if (lobjClientSckInfo != null)
            {
                if (SocketDisconnectingEvent != null)
                {
                    SocketDisconnectingEvent(lobjClientSckInfo);
                }
                lock (gobjList) gobjList.Remove(lobjClientSckInfo.Unique_Index);
                if (lobjClientSckInfo.ServerSideClientSocket != null)
                {
                    // Connected sockets get Shutdown before Close; Shutdown on a socket that is
                    // not connected would throw, so those sockets are only closed.
                    if (lobjClientSckInfo.ServerSideClientSocket.Connected)
                    {
                        LingerOption lingerOption = new LingerOption(true, 0);
                        lobjClientSckInfo.ServerSideClientSocket.LingerState = lingerOption;
                        lobjClientSckInfo.ServerSideClientSocket.Shutdown(SocketShutdown.Both);
                        lobjClientSckInfo.ServerSideClientSocket.Close();
                    }
                    else
                    {
                        lobjClientSckInfo.ServerSideClientSocket.Close();
                    }
                }
                if (SocketDisConnectEvent != null)
                {
                    SocketDisConnectEvent(lobjClientSckInfo);
                }
            }
        }
    }

    /// <summary>
    /// Stops the server: closes every client socket with a reset, clears gobjList and closes the
    /// listener. Unlike DisconnectSocket(long), it raises no disconnect events, and it logs errors
    /// through modMain.WriteToLogFile instead of SocketError.
    /// </summary>
    public void DisconnectSocket()
    {
        try
        {
            try
            {
                List<clsgState> lobjClients;
                // Works on a copy so that sockets are closed outside the lock; a failure on one
                // client ends the loop and is logged, and the list is still cleared below.
                lock (gobjList) lobjClients = gobjList.Values.ToList();
                foreach (var client in lobjClients)
                {
                    clsgState state = (clsgState)client;
                    if (state != null)
                    {
                        if (state.ServerSideClientSocket != null)
                        {
                            LingerOption lingerOption = new LingerOption(true, 0);
                            state.ServerSideClientSocket.LingerState = lingerOption;
                            if (state.ServerSideClientSocket.Connected)
                                state.ServerSideClientSocket.Shutdown(SocketShutdown.Both);
                            state.ServerSideClientSocket.Close();
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                modMain.WriteToLogFile("Error while Disconnecting Server Side Client Sockets" + exc.Message);
            }

            lock (gobjList) gobjList.Clear();

            //Close Server Socket
            if (gobjSocket != null)
            {
                gobjSocket.LingerState = new LingerOption(true, 0);
                gobjSocket.Close();
                // Accept checks this field for null before re-arming, so pending accepts stop
                // here; Listen must be called again to resume serving.
                gobjSocket = null;
            }
        }
        catch (Exception exc)
        {
            modMain.WriteToLogFile("Error while Disconnecting Server Socket" + exc.Message);
        }
    }

    /// <summary>
    /// Delegate types for the events above; where a clsgState is passed, it identifies the client
    /// concerned.
    /// </summary>
    public delegate void socketDataArrivalHandler(string data, clsgState state);

    public delegate void socketSendCompleteHandler(int bytesSent);

    public delegate void socketErrorHandler(string error);

    public delegate void socketAcceptHandler(clsgState state);

    public delegate void socketConnectHandler(clsgState state);

    public delegate void ServerStarted();

    /// <summary>
    /// Per-connection state, passed as the async state of every receive and send so that callbacks
    /// know which client they serve.
    /// </summary>
    public class clsgState
    {
        private Socket mobjClientSocket;

        public Socket ServerSideClientSocket
        {
            get { return mobjClientSocket; }
            set
            {
                mobjClientSocket = value;
                string lstrIndex = string.Concat(((IPEndPoint)mobjClientSocket.RemoteEndPoint).Address.GetAddressBytes().Select(b => b.ToString("D3"))) + ((IPEndPoint)mobjClientSocket.RemoteEndPoint).Port.ToString("D5");
                lstrIndex = lstrIndex.Replace(".", "");
                mlngUniqueIndex = long.Parse(lstrIndex);            
            }
        }
        /// <summary>
        /// Free tag set by users of the class; SendData(byte[], String) finds a client by it.
        /// </summary>
        public string sTag;
        long mlngUniqueIndex;
        public long Unique_Index
        {
            get
            {
                return mlngUniqueIndex;
            }
        }

        /// <summary>
        /// Receive buffer handed to BeginReceive with bBufferSize as the count, so the two must
        /// stay equal; each read yields at most 8192 bytes.
        /// </summary>
        public byte[] bBuffer = new byte[8192];
        public readonly int bBufferSize = 8192;
        /// <summary>
        /// Text received after the last "\n", carried between MessageReceive calls until its line
        /// is completed.
        /// </summary>
        internal string mstrCompleteMessage = "";
    }
}
