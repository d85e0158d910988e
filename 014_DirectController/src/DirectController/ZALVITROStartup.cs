/*
 * Reads listener, multicast and on/off settings from the application configuration into modMain's
 * shared globals, then starts up to four market-data controllers (EQ, derivative, currency,
 * commodity), each only when its own boolean flag is true. Each started controller raises
 * onMessageReceive, and the matching handler here switches on the message type name. It fills a
 * message bean from the raw message, looks up the client IDs for that bean in the same
 * controller's data collection, and enqueues a ClientData pairing that client list with the bean's
 * text on the shared modMain.gobjClientHandler. Log lines from the controllers and from this class
 * all go through WriteLogToLogFile into modMain.WriteToLogFile. StartProcess must run before any
 * message arrives, because it creates the client handler and sets the controller globals that
 * every handler reads.
 */
using System;
using System.Net;
using DirectMessageController;
using System.Runtime;
using System.Collections.Generic;


namespace DirectController
{
    /// <summary>
    /// Holds no fields of its own. All configuration values and controller references are kept in
    /// modMain globals, so a second instance would share and overwrite the same state rather than
    /// get its own.
    /// </summary>
    public class ZALVITROStartup
    {
        /// <summary>
        /// Runs the whole startup in one pass, in a fixed order. It reads the client listener, then
        /// EQ, then derivative, then currency, then commodity, and starts each enabled controller
        /// as soon as its block is reached. Any exception outside the commodity block jumps to the
        /// outer catch, which logs it and returns. Controllers already started stay running, and
        /// the later ones are never started. For example, a bad currency port leaves EQ and
        /// derivative running but starts neither currency nor commodity. Each call also adds fresh
        /// subscriptions to every log event and message event it touches.
        /// </summary>
        public void StartProcess()
        {
            try
            {
                modMain.StartTracing();
                modMain.WriteToLogFile("Application Start : " + DateTime.Now.ToString());
                // Every GetValue call below throws when its key is missing from appSettings or
                // when the value cannot be converted to the requested type. Outside the commodity
                // block, either case ends the startup at the outer catch.
                System.Configuration.AppSettingsReader objAppReader = new System.Configuration.AppSettingsReader();

                #region for ClientListenIP
                // The listener address is read as text and parsed with IPAddress.Parse, which
                // throws a FormatException on malformed text. That exception stops all controllers
                // from starting.
                string strClientListenIP = objAppReader.GetValue("ClientListenIP", typeof(string)).ToString();
                modMain.gobjClientListenIP = IPAddress.Parse(strClientListenIP);
                #endregion

                #region for ClientListenPort
                // GetValue with typeof(int) already converts the setting and returns a boxed int,
                // which ToString and int.Parse turn back into an int. A stored "8001" becomes
                // boxed 8001, then "8001", then 8001. A non-numeric value throws inside GetValue,
                // before int.Parse is reached.
                modMain.gintClientListenPort = int.Parse(objAppReader.GetValue("ClientListenPort", typeof(int)).ToString());
                #endregion

                // Routes this assembly's Global.LogWriter messages into the log file through
                // WriteLogToLogFile. It is attached before any controller starts, so their startup
                // output has a listener.
                Global.LogWriter += new Global.LogWriting(WriteLogToLogFile);
                // The client handler must exist before any controller starts. Every message
                // handler below calls modMain.gobjClientHandler.Enqueue, and a null handler at
                // that point would throw and drop each message into that handler's catch.
                modMain.gobjClientHandler = new ClientHandler();

                #region For BSEEQ
                // The EQ address, interface and port settings are read and parsed even when the EQ
                // flag is false. A missing or malformed key here stops every controller from
                // starting.
                string strBSEEQMultiCastIP = objAppReader.GetValue("BSEEQMultiCastIP", typeof(string)).ToString();
                string strBSEEQMultiCastInterfaceIP = objAppReader.GetValue("BSEEQMultiCastInterfaceIP", typeof(string)).ToString();
                modMain.gintBSEEQUDPPortToListen = int.Parse(objAppReader.GetValue("BSEEQMultiCastPort", typeof(int)).ToString());
                modMain.gobjBSEEQUDPIPAddressToListen = IPAddress.Parse(strBSEEQMultiCastIP);
                modMain.gobjBSEEQUDPInterfaceIP = IPAddress.Parse(strBSEEQMultiCastInterfaceIP);
                // The cast works because GetValue with typeof(Boolean) returns a boxed bool. A
                // setting of "true" gives true, while text that does not convert to a bool throws
                // and ends startup here.
                modMain.gblnIsBSEEQ = (Boolean)objAppReader.GetValue("IsBSEEQ", typeof(Boolean));
                #endregion

                #region For ZALVITRODerivative
                // The derivative and currency flags are read here, before the EQ controller
                // starts. If either key is missing, even EQ is never started, whereas the
                // commodity flag is read later inside its own try.
                modMain.gblnIsZALVITRODerivative = (Boolean)objAppReader.GetValue("IsZALVITRODerivative", typeof(Boolean));
                #endregion

                #region For ZALVITROCurrency
                modMain.gblnIsZALVITROCurrency = (Boolean)objAppReader.GetValue("IsZALVITROCurrency", typeof(Boolean));
                #endregion

                #region For ZALVITROCommodity
                // Declared outside the commodity try but assigned only inside it, so these two
                // values are used only within that block.
                string strZALVITROCommodityMultiCastIP;
                string strZALVITROCommodityMultiCastInterfaceIP;
                #endregion

                #region For ZALVITRO EQ
                // The EQ controller is created, wired and started only when the flag is true.
                // Otherwise modMain.gobjZALVITRODirectController is not assigned here, and the EQ
                // handler below is never subscribed.
                if (modMain.gblnIsBSEEQ)
                {
                    // GetInstance receives the parsed multicast address, interface address and
                    // port. EQ passes 1 as the final argument, while the derivative, currency and
                    // commodity controllers pass 3.
                    modMain.gobjZALVITRODirectController = ZALVITRODirectController.ZALVITRODirectController.GetInstance(modMain.gobjBSEEQUDPIPAddressToListen, modMain.gobjBSEEQUDPInterfaceIP, modMain.gintBSEEQUDPPortToListen, 1);
                    // The message handler is attached after the global is assigned but before
                    // StartProcess. The handler reads modMain.gobjZALVITRODirectController, so the
                    // global must already be set when the first event fires.
                    modMain.gobjZALVITRODirectController.onMessageReceive += new ZALVITRODirectController.ZALVITRODirectController.MyEventDelegate(gobjZALVITRODirectController_onMessageReceive);
                    ZALVITRODirectController.Global.LogWriter += new ZALVITRODirectController.Global.LogWriting(WriteLogToLogFile);
                    // The controller is started only after its message and log subscriptions are
                    // in place.
                    modMain.gobjZALVITRODirectController.StartProcess();
                }
                #endregion

                #region For ZALVITRO Derivative

                // These derivative settings are read and parsed whether or not IsZALVITRODerivative is
                // true. A missing or malformed key stops currency and commodity from starting even
                // when derivatives are switched off.
                string strZALVITRODerivativeMultiCastIP = objAppReader.GetValue("ZALVITRODerivativeMultiCastIP", typeof(string)).ToString();
                string strZALVITRODerivativeMultiCastInterfaceIP = objAppReader.GetValue("ZALVITRODerivativeMultiCastInterfaceIP", typeof(string)).ToString();
                modMain.gintZALVITRODerivativeUDPPortToListen = int.Parse(objAppReader.GetValue("ZALVITRODerivativeMultiCastPort", typeof(int)).ToString());
                modMain.gobjZALVITRODerivativeUDPIPAddressToListen = IPAddress.Parse(strZALVITRODerivativeMultiCastIP);
                modMain.gobjZALVITRODerivativeUDPInterfaceIP = IPAddress.Parse(strZALVITRODerivativeMultiCastInterfaceIP);
                // Follows the same assign, subscribe, start order as EQ. The handler later reads
                // modMain.gobjZALVITRODerivativeDirectController, which is set on the line before
                // the subscription.
                if (modMain.gblnIsZALVITRODerivative)
                {
                    modMain.gobjZALVITRODerivativeDirectController = ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.GetInstance(modMain.gobjZALVITRODerivativeUDPIPAddressToListen, modMain.gobjZALVITRODerivativeUDPInterfaceIP, modMain.gintZALVITRODerivativeUDPPortToListen, 3);
                    modMain.gobjZALVITRODerivativeDirectController.onMessageReceive += new ZALVITRODerivativeDirectController.ZALVITRODerivativeDirectController.MyEventDelegate(gobjZALVITRODerivativeDirectController_onMessageReceive);
                    ZALVITRODerivativeDirectController.Global.LogWriter += new ZALVITRODerivativeDirectController.Global.LogWriting(WriteLogToLogFile);
                    modMain.gobjZALVITRODerivativeDirectController.StartProcess();
                }
                #endregion

                #region For ZALVITRO Currency
                // Currency settings are likewise required even when IsZALVITROCurrency is false. A
                // failure here also prevents the commodity block from running.
                string strZALVITROCurrencyMultiCastIP = objAppReader.GetValue("ZALVITROCurrencyMultiCastIP", typeof(string)).ToString();
                string strZALVITROCurrencyMultiCastInterfaceIP = objAppReader.GetValue("ZALVITROCurrencyMultiCastInterfaceIP", typeof(string)).ToString();
                modMain.gintZALVITROCurrencyUDPPortToListen = int.Parse(objAppReader.GetValue("ZALVITROCurrencyMultiCastPort", typeof(int)).ToString());
                modMain.gobjZALVITROCurrencyUDPIPAddressToListen = IPAddress.Parse(strZALVITROCurrencyMultiCastIP);
                modMain.gobjZALVITROCurrencyUDPInterfaceIP = IPAddress.Parse(strZALVITROCurrencyMultiCastInterfaceIP);
                // Same pattern as derivative: the handler reads
                // modMain.gobjZALVITROCurrencyDirectController, so the global is assigned before
                // the event is wired and the controller is started.
                if (modMain.gblnIsZALVITROCurrency)
                {
                    modMain.gobjZALVITROCurrencyDirectController = ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.GetInstance(modMain.gobjZALVITROCurrencyUDPIPAddressToListen, modMain.gobjZALVITROCurrencyUDPInterfaceIP, modMain.gintZALVITROCurrencyUDPPortToListen, 3);
                    modMain.gobjZALVITROCurrencyDirectController.onMessageReceive += new ZALVITROCurrencyDirectController.ZALVITROCurrencyDirectController.MyEventDelegate(gobjZALVITROCurrencyDirectController_onMessageReceive);
                    ZALVITROCurrencyDirectController.Global.LogWriter += new ZALVITROCurrencyDirectController.Global.LogWriting(WriteLogToLogFile);
                    modMain.gobjZALVITROCurrencyDirectController.StartProcess();
                }
                #endregion

                #region For ZALVITRO Commodity
                // This inner try makes commodity optional. A missing key, a bad value, or a
                // failure while creating or starting the commodity controller is logged and
                // swallowed here and does not reach the outer catch. Because this block comes
                // last, nothing else is skipped.
                try
                {
                    // The commodity flag is read inside the try, unlike the other three flags. A
                    // configuration without the IsZALVITROCommodity key therefore still completes
                    // startup and only logs the failure.
                    modMain.gblnIsZALVITROCommodity = (Boolean)objAppReader.GetValue("IsZALVITROCommodity", typeof(Boolean));
                    strZALVITROCommodityMultiCastIP = objAppReader.GetValue("ZALVITROCommodityMultiCastIP", typeof(string)).ToString();
                    strZALVITROCommodityMultiCastInterfaceIP = objAppReader.GetValue("ZALVITROCommodityMultiCastInterfaceIP", typeof(string)).ToString();
                    modMain.gintZALVITROCommodityUDPPortToListen = int.Parse(objAppReader.GetValue("ZALVITROCommodityMultiCastPort", typeof(int)).ToString());
                    modMain.gobjZALVITROCommodityUDPIPAddressToListen = IPAddress.Parse(strZALVITROCommodityMultiCastIP);
                    modMain.gobjZALVITROCommodityUDPInterfaceIP = IPAddress.Parse(strZALVITROCommodityMultiCastInterfaceIP);
                    // Every commodity setting has already been parsed successfully by this point.
                    // If the flag is false, the controller is never created and the commodity
                    // handler is never subscribed.
                    if (modMain.gblnIsZALVITROCommodity)
                    {
                        modMain.gobjZALVITROCommodityDirectController = ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.GetInstance(modMain.gobjZALVITROCommodityUDPIPAddressToListen, modMain.gobjZALVITROCommodityUDPInterfaceIP, modMain.gintZALVITROCommodityUDPPortToListen, 3);
                        modMain.gobjZALVITROCommodityDirectController.onMessageReceive += new ZALVITROCommodityDirectController.ZALVITROCommodityDirectController.MyEventDelegate(gobjZALVITROCommodityDirectController_onMessageReceive);
                        ZALVITROCommodityDirectController.Global.LogWriter += new ZALVITROCommodityDirectController.Global.LogWriting(WriteLogToLogFile);
                        modMain.gobjZALVITROCommodityDirectController.StartProcess();
                    }
                }
                catch (Exception ex)
                {
                    // The exception message is appended to this fixed text in the log.
                    modMain.WriteToLogFile("Comm is not configured : " + ex.Message);
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Catches everything from the listener, EQ, derivative and currency blocks and
                // logs only ex.Message, so the stack trace is lost. The method then returns
                // normally, and the caller sees no failure.
                modMain.WriteToLogFile("Error In Reading ZALVITROConfigration : " + ex.Message);
            }
        }

        private void CasheZALVITROCurrencyContract()
        {
        }

        /// <summary>
        /// Handles every message from the derivative controller. The type name picks a bean that
        /// parses the raw message, and the token or type decides which clients receive it. Client
        /// lists come from the derivative controller's own data collection through the modMain
        /// global. Each recipient set is queued as its own ClientData, so one market picture can
        /// produce two queue entries.
        /// </summary>
        void gobjZALVITRODerivativeDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                #region OpenMarketPictureBCast
                // Matching uses an exact, case-sensitive comparison of the type's Name. A type
                // whose name differs only in case falls to the default branch and is just logged.
                switch (args.objMessageType.Name)
                {
                    // A market picture is turned into two outputs from the same raw message: a
                    // market-picture text for clients in the market-by-price list, and a
                    // market-watch text for clients in the market-watch list.
                    case "DerDirectMarketPictureBCast":
                        MarketPictureMessageBean objOpenMarketPictureMessageBean = new MarketPictureMessageBean();
                        objOpenMarketPictureMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenMarketPictureMessageBean != null)
                        {
                            // Clients are looked up by the token parsed into the bean. A null list
                            // returned here would throw at Count and end in this handler's catch.
                            List<string> objClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenMarketPictureMessageBean.TOKEN);
                            // An empty client list means nobody is subscribed to this token, so
                            // nothing is queued for that output.
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenMarketPictureMessageBean.GetMessage();
                                // The bean's GetMessage text and the client list travel together
                                // as one ClientData. The sending itself happens in ClientHandler,
                                // outside this method.
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        // The market-watch bean parses the same raw message as the market-picture
                        // bean above. If the enqueue above succeeded and this fill throws, the
                        // picture update is already queued and the watch update is lost.
                        MarketWatchMessageBean objMarketWatchMessageBean = new MarketWatchMessageBean();
                        objMarketWatchMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean != null)
                        {
                            // The market-watch client lookup uses the TOKEN of the market-picture
                            // bean filled above, not a token read from the market-watch bean. Both
                            // lookups therefore use one token value.
                            List<string> objClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objOpenMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Spread market pictures take exactly the same two-output path as plain market
                    // pictures, using separate bean variables.
                    case "DerDirectMarketPictureSpreadBCast":
                        MarketPictureMessageBean objOpenMarketPictureMessageBean1 = new MarketPictureMessageBean();
                        objOpenMarketPictureMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenMarketPictureMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenMarketPictureMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean1 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objOpenMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Open interest has only one output. It goes to the clients returned by
                    // GetClientCollectionForMarketByPrice60 for its token, the same list that
                    // receives market pictures.
                    case "DerOpenIntrestBCast":
                        OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                        objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenIntrestMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Time messages are not filtered by token. They go to every client the
                    // derivative controller's data collection reports through GetAllClient.
                    case "TimeBCast":
                        TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                        objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        // The client list is fetched before the bean check. It is queued only when
                        // it has at least one entry.
                        List<string> objSecClient = modMain.gobjZALVITRODerivativeDirectController.GetDataCollection.GetAllClient();
                        if (objTimeMessageBean != null)
                        {
                            if (objSecClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objSecClient;
                                objClientData.strData = objTimeMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    default:
                        // Any type name without a case is logged with the controller prefix and
                        // otherwise dropped, so a new message type needs its own case to reach
                        // clients.
                        WriteLogToLogFile("ZALVITRODerivativeDirectController - Unhandled Code :: " + args.objMessageType.Name);
                        break;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Any exception thrown while parsing, looking up or enqueueing is logged by
                // message only. It does not leave this handler, and that message's remaining
                // outputs are skipped.
                modMain.WriteToLogFile("Error In Reading gobjZALVITRODerivativeDirectController_onMessageReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Handles messages from the commodity controller with the same routing as the derivative
        /// handler. It recognises its own type names for market picture, spread and open interest,
        /// and all lookups go to modMain.gobjZALVITROCommodityDirectController's data collection.
        /// </summary>
        void gobjZALVITROCommodityDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                #region OpenMarketPictureBCast
                switch (args.objMessageType.Name)
                {
                    // Produces a market-picture output for the market-by-price clients and a
                    // market-watch output for the market-watch clients, both from this one raw
                    // message.
                    case "CommodityDirectMarketPictureBCast":
                        MarketPictureMessageBean objMarketPictureMessageBean = new MarketPictureMessageBean();
                        objMarketPictureMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketPictureMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketPictureMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean1 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean1 != null)
                        {
                            // The market-watch client list is looked up by the market-picture
                            // bean's TOKEN, the same token used for the market-by-price lookup
                            // above.
                            List<string> objClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // The spread type name here is spelled with a "COMM" prefix, unlike the
                    // "Commodity" prefix of the other commodity cases. A controller type must
                    // match this exact spelling to reach this branch.
                    case "COMMDirectMarketPictureSpreadBCast":
                        MarketPictureMessageBean objMarketPictureMessageBean1 = new MarketPictureMessageBean();
                        objMarketPictureMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketPictureMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketPictureMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean2 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean2.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean2 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean2.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Commodity open interest is sent to the market-by-price client list for its
                    // token, the same recipients as commodity market pictures.
                    case "CommodityOpenIntrestBCast":
                        OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                        objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenIntrestMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // The time broadcast goes to every client known to the commodity controller's
                    // data collection, regardless of token.
                    case "TimeBCast":
                        TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                        objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        List<string> objSecClient = modMain.gobjZALVITROCommodityDirectController.GetDataCollection.GetAllClient();
                        if (objTimeMessageBean != null)
                        {
                            if (objSecClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objSecClient;
                                objClientData.strData = objTimeMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    default:
                        // Unknown commodity message types are only logged, with the commodity
                        // controller prefix, so they can be told apart from the other feeds in the
                        // log.
                        WriteLogToLogFile("ZALVITROCommodityDirectController - Unhandled Code :: " + args.objMessageType.Name);
                        break;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Logs and swallows any failure, so one bad commodity message does not stop the
                // method from returning normally for the next event.
                modMain.WriteToLogFile("Error In Reading gobjZALVITROCommodityDirectController_onMessageReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Handles messages from the currency controller. Its type names carry no feed prefix, the
        /// same names the EQ handler uses, but which handler runs depends only on which controller
        /// raised the event. It adds a reference-rate case that the other handlers lack.
        /// </summary>
        void gobjZALVITROCurrencyDirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                #region OpenMarketPictureBCast
                switch (args.objMessageType.Name)
                {
                    // Same two-output flow as the other market-picture cases, using the currency
                    // controller's client collections.
                    case "DirectMarketPictureBCast":
                        MarketPictureMessageBean objMarketPictureMessageBean = new MarketPictureMessageBean();
                        objMarketPictureMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketPictureMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketPictureMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean1 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean1 != null)
                        {
                            // The market-watch lookup takes its token from the market-picture bean
                            // filled in this case.
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    case "DirectMarketPictureSpreadBCast":
                        MarketPictureMessageBean objMarketPictureMessageBean1 = new MarketPictureMessageBean();
                        objMarketPictureMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketPictureMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketPictureMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean2 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean2.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean2 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean2.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Open interest reaches only the currency market-by-price clients for its
                    // token.
                    case "OpenIntrestBCast":
                        OpenIntrestMessageBean objOpenIntrestMessageBean = new OpenIntrestMessageBean();
                        objOpenIntrestMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenIntrestMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenIntrestMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenIntrestMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Reference-rate messages carry no token lookup and are sent to every client
                    // returned by the currency controller's GetAllClient.
                    case "RBIReferenceRateBCast":
                        RBIReferenceRateBean objOpenRBIReferenceRateBean = new RBIReferenceRateBean();
                        objOpenRBIReferenceRateBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenRBIReferenceRateBean != null)
                        {
                            // An empty GetAllClient result means no currency clients are known
                            // yet, so the reference rate is dropped rather than queued.
                            List<string> objClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetAllClient();
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenRBIReferenceRateBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Time broadcasts go to all currency clients, the same recipient set as the
                    // reference rate.
                    case "TimeBCast":
                        TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                        objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        List<string> objSecClient = modMain.gobjZALVITROCurrencyDirectController.GetDataCollection.GetAllClient();
                        if (objTimeMessageBean != null)
                        {
                            if (objSecClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objSecClient;
                                objClientData.strData = objTimeMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    default:
                        // Unhandled currency message names are logged with a currency prefix. The
                        // EQ handler uses different prefix text for names that may look the same.
                        WriteLogToLogFile("ZALVITROCurrencyDirectController - Unhandled Code :: " + args.objMessageType.Name);
                        break;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Any failure inside the currency switch is logged by message only, and the event
                // handler returns normally.
                modMain.WriteToLogFile("Error In Reading gobjZALVITROCurrencyDirectController_onMessageReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Handles messages from the EQ controller, subscribed only when the EQ flag is true.
        /// Besides market pictures and time, it handles odd-lot market pictures and an index
        /// broadcast. Every lookup uses modMain.gobjZALVITRODirectController's data collection.
        /// </summary>
        void gobjZALVITRODirectController_onMessageReceive(MyEventArgs args)
        {
            try
            {
                #region OpenMarketPictureBCast
                switch (args.objMessageType.Name)
                {
                    // A market picture yields a market-by-price output and a market-watch output,
                    // each queued only when its client list is not empty.
                    case "DirectMarketPictureBCast":
                        MarketPictureMessageBean objOpenMarketPictureMessageBean = new MarketPictureMessageBean();
                        objOpenMarketPictureMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenMarketPictureMessageBean != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenMarketPictureMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean = new MarketWatchMessageBean();
                        objMarketWatchMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean != null)
                        {
                            // The market-watch recipients are looked up by the market-picture
                            // bean's TOKEN, so both outputs use the same token.
                            List<string> objClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objOpenMarketPictureMessageBean.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // Odd-lot market pictures follow the same two-output path as regular market
                    // pictures and go to the same token-based client collections.
                    case "ODDLotMarketPictureBCast":
                        MarketPictureMessageBean objOpenMarketPictureMessageBean1 = new MarketPictureMessageBean();
                        objOpenMarketPictureMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objOpenMarketPictureMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketByPrice60(objOpenMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objOpenMarketPictureMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }

                        MarketWatchMessageBean objMarketWatchMessageBean1 = new MarketWatchMessageBean();
                        objMarketWatchMessageBean1.FillMessage(args.objMessage, args.objMessageType);
                        if (objMarketWatchMessageBean1 != null)
                        {
                            List<string> objClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetClientCollectionForMarketWatch61(objOpenMarketPictureMessageBean1.TOKEN);
                            if (objClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient;
                                objClientData.strData = objMarketWatchMessageBean1.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    // The index broadcast is parsed into an IndicesMessageBean. Its text goes to
                    // every EQ client, with no token lookup.
                    case "SensexBroadCast":
                        ConciseIndicesMessageBean objConciseIndices = new ConciseIndicesMessageBean();
                        objConciseIndices.FillMessage(args.objMessage, args.objMessageType);
                        // All EQ clients are fetched once and used as the recipient list for the
                        // index text.
                        List<string> objClient1 = modMain.gobjZALVITRODirectController.GetDataCollection.GetAllClient();
                        IndicesMessageBean objIndices = new IndicesMessageBean();
                        objIndices.FillMessage(args.objMessage, args.objMessageType);
                        if (objIndices != null)
                        {
                            if (objClient1.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objClient1;
                                objClientData.strData = objIndices.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    case "TimeBCast":
                        TimeMessageBean objTimeMessageBean = new TimeMessageBean();
                        objTimeMessageBean.FillMessage(args.objMessage, args.objMessageType);
                        // Time broadcasts go to the full EQ client list, fetched from the same
                        // collection as the index broadcast.
                        List<string> objSecClient = modMain.gobjZALVITRODirectController.GetDataCollection.GetAllClient();
                        if (objTimeMessageBean != null)
                        {
                            if (objSecClient.Count > 0)
                            {
                                ClientData objClientData = new ClientData();
                                objClientData.objClientList = objSecClient;
                                objClientData.strData = objTimeMessageBean.GetMessage();
                                modMain.gobjClientHandler.Enqueue(objClientData);
                            }
                        }
                        break;
                    default:
                        // Names without a case are written to the log with the EQ controller
                        // prefix and are not forwarded.
                        WriteLogToLogFile("ZALVITRODirectController - Unhandled Code :: " + args.objMessageType.Name);
                        break;
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Catches failures from any case, including a null data-collection result, and
                // logs only the exception message.
                modMain.WriteToLogFile("Error In Reading gobjZALVITRODirectController_onMessageReceive : " + ex.Message);
            }
        }

        /// <summary>
        /// Adapter with the string-in, void-out shape the LogWriting delegates take. Startup
        /// attaches it to this assembly's Global.LogWriter and to each started controller's
        /// Global.LogWriter, and the default switch branches call it directly, so every log line
        /// ends up in modMain.WriteToLogFile.
        /// </summary>
        void WriteLogToLogFile(String pstrMessage)
        {
            modMain.WriteToLogFile(pstrMessage);
        }
    }
}
