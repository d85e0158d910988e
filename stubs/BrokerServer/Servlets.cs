// Stand-in for the broker's server (not part of the product): what each servlet does with the
// Store. Login, logout and password changes; orders, which fill by the rule of Match; trades; net
// positions computed from the trades; limits; the market by price of the stand-in's own book; and
// list, view, add, edit and delete of every other table by the table's name in the servlet's.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string ADMINISTRATOR = "3";
        const string PENDING = "Pending", TRADED = "Traded", CANCELLED = "Cancelled";
        static readonly CultureInfo INVARIANT = CultureInfo.InvariantCulture;
        static readonly string[] LOGIN_DETAILS = { "UserId", "LoginKeyValue", "UserFirstName", "UserLastName", "UserBackOfficeId", "UserType", "AllowDownload", "ZALROROAll", "ZALROROSelf", "Speculative", "ProOrders", "BrokerId", "InstitutionalOrders", "DownloadScripts", "TransactionPassword", "MTMADMIN", "CategoryExchgMkt", "DealerCertExpiry" };
        static readonly string[] ORDER_FIELDS = { "OEID", "OEOrderNumber", "OEUSID", "OEUSLOGINID", "OEUSBackOfficeId", "OESource", "OEMarket", "OEToken", "OESymbol", "OESeries", "OEBuySellIndicator", "OEVolume", "OEVolumeRemaining", "OEVolumeFilledToday", "OEPrice", "OEStatus", "OEProClientIndicator", "OEEntryDateTime", "OELastModifiedDateTime" };
        static readonly string[] TRADE_FIELDS = { "TRID", "TRNumber", "TROrderNumber", "TRUSID", "TRUSBackOfficeId", "TRSource", "TRMarket", "TRToken", "TRSymbol", "TRSeries", "TRBuySellIndicator", "TRVolume", "TRPrice", "TRTradeTime" };
        static readonly string[] POSITION_FIELDS = { "SELECT", "USERID", "Dealer Id", "Client", "EXCH", "MKT", "Token", "Symbol", "Series", "B. Qty", "B. Val", "S. Qty.", "S. Val", "B/F Qty", "C/F Qty", "C/F Av Pr", "CMP", "P/L", "M2M", "Intra/CNC", "Intra/CNC Flag", "Unique Identifier", "CMP Identifier" };
        static readonly string[] OPERATIONS = { "PreAdd", "PreEdit", "Add", "Edit", "Delete", "List", "View", "Get" };
        /// <summary>The Get...Details servlets whose screens read the record layout.</summary>
        static readonly HashSet<string> RECORD_DETAILS = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "GetProfileDetails" };
        /// <summary>The id of a table whose posted fields name another one first.</summary>
        static readonly Dictionary<string, string> ROW_IDS = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { "UserRiskPreferences", "URPID" }, { "ContractMargin", "CMID" }, { "TradingRight", "TRGID" }, { "Broker", "BRID" } };
        /// <summary>The tables whose screens read a saved row's id and row state from records 1 and 2.</summary>
        static readonly HashSet<string> RECORD_SAVES = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "User", "Address", "Security", "IPAddress" };
        static readonly HashSet<string> ADMIN_TABLES = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "User", "Role", "UserRole", "RoleAction", "Action", "UserAction", "RightLimit", "TradingRight", "UserDeposit", "Broker", "Profile", "SecurityGroup", "BroadcastMessage" };

        readonly Store mobjStore;
        readonly Dictionary<string, Dictionary<string, string>> mobjSessions = new Dictionary<string, Dictionary<string, string>>();

        public Servlets(Store pobjStore)
        {
            mobjStore = pobjStore;
        }

        public string Answer(string pstrServlet, NameValueCollection pobjParameters)
        {
            lock (mobjStore)
            {
                if (pstrServlet.Equals("LoginServlet", StringComparison.OrdinalIgnoreCase)) return Login(pobjParameters);
                if (pstrServlet.Equals("ForgotPassword", StringComparison.OrdinalIgnoreCase)) return ForgotPassword(pobjParameters);
                string lstrKey;
                Dictionary<string, string> lobjUser = SessionUser(pobjParameters, out lstrKey);
                if (lobjUser == null) return BrokerServer.Answer.Failure("Session expired. Please login again.");
                bool lblnAdmin = lobjUser["USType"] == ADMINISTRATOR;
                switch (pstrServlet.ToLowerInvariant())
                {
                    case "logout": mobjSessions.Remove(lstrKey); return BrokerServer.Answer.Success("Logged out");
                    case "changepassword": return ChangePassword(lobjUser, "USPassword", pobjParameters);
                    case "changetransactionpassword": return ChangePassword(lobjUser, "USTransactionPassword", pobjParameters);
                    case "validatetransactionpassword": return ValidateTransactionPassword(lobjUser, pobjParameters);
                    case "listbasket": case "listbasketdetails": case "addeditbasketdetails": case "deletebasket": case "listbasketorderdetail": case "addbasketorder":
                        return Basket(pstrServlet, lobjUser, pobjParameters);
                    case "listbaskettrades": return ListBasketTrades(lobjUser, pobjParameters);
                    case "addorder" when pobjParameters["OEMarket"] == OFS_MARKET: return AddOFSBid(lobjUser, pobjParameters);
                    case "addorder" when pobjParameters["OESeries"] == "*M": return AddStarMFOrder(lobjUser, pobjParameters);
                    case "addorder": return AddOrder(lobjUser, pobjParameters);
                    case "uploadbulkorders": return UploadBulkOrders(lobjUser, pobjParameters);
                    case "addexercise": case "editexercise": return AddExercise(lobjUser, pobjParameters, pstrServlet.Equals("EditExercise", StringComparison.OrdinalIgnoreCase));
                    case "listncdexwarehouse": return ListWarehouses(pobjParameters, lstrKey);
                    case "editorder": return EditOrders(lobjUser, lblnAdmin, pobjParameters);
                    case "addmultilegorder": return AddMultiLegOrder(lobjUser, pobjParameters);
                    case "editspreadorder": return EditSpreadOrder(lobjUser, lblnAdmin, pobjParameters);
                    case "deleteorder" when pobjParameters["OEID0"] != null: return DeleteOrders(lobjUser, lblnAdmin, OrderIdBatches(pobjParameters));
                    case "deleteorder": case "admindeleteorder": case "cancelunsentorders": return DeleteOrders(lobjUser, lblnAdmin, pobjParameters);
                    case "listorder": return OrderBook(lobjUser, lblnAdmin, pobjParameters);
                    case "listordertradesummary": return OrderTradeSummary(lobjUser, lblnAdmin, pobjParameters);
                    case "listtrade": case "tradelistservlet": return TradeBook(lobjUser, lblnAdmin, pobjParameters);
                    case "listinstitutionaltrades": return InstitutionalTrades(lobjUser, lblnAdmin, pobjParameters);
                    case "insttrades_apprej": return ApproveInstitutionalTrades(lobjUser, lblnAdmin, pobjParameters);
                    case "downloadinstitutionaltradefile": return InstitutionalTradeFile(lobjUser, lblnAdmin, pobjParameters);
                    case "vieworder":
                        return BrokerServer.Answer.Table("", ORDER_FIELDS, Filter(Own(mobjStore.Table("Order"), "OEUSID", lobjUser, lblnAdmin), pobjParameters, lstrKey));
                    case "preeditorder":
                        return BrokerServer.Answer.Record("", ORDER_FIELDS, Filter(Own(mobjStore.Table("Order"), "OEUSID", lobjUser, lblnAdmin), pobjParameters, lstrKey));
                    case "viewtrade":
                        return BrokerServer.Answer.Table("", TRADE_FIELDS, Filter(Own(mobjStore.Table("Trade"), "TRUSID", lobjUser, lblnAdmin), pobjParameters, lstrKey));
                    case "listnetposition": return NetPositionBook(lobjUser, lblnAdmin, pobjParameters);
                    case "squareoff": case "partialsquareoff": return SquareOffRows(lobjUser, lblnAdmin, pobjParameters);
                    case "preeditchangemarginfordelivery": return PreEditConversion(lobjUser, lblnAdmin, pobjParameters);
                    case "changemarginfordelivery": return ConvertPosition(lobjUser, lblnAdmin, pobjParameters, false);
                    case "changemarginforsoddelivery": return ConvertPosition(lobjUser, lblnAdmin, pobjParameters, true);
                    case "changemarginfordeliverybulk": return ConvertPositions(lobjUser, lblnAdmin, pobjParameters);
                    case "adminsquareoff": return SquareOff(lobjUser, lblnAdmin, pobjParameters);
                    case "getmarketbyprice": return MarketByPrice(pobjParameters);
                    case "marginsummary": return Limits(lobjUser, lblnAdmin, pobjParameters);
                    case "margindetails": return Limits(lobjUser, lblnAdmin);
                    case "drarinexlimitssummary": return LimitsSummary(lobjUser, lblnAdmin, pobjParameters);
                    case "manageunsentorders": return UnsentOrders(lobjUser, lblnAdmin, pobjParameters);
                    case "preedittrade": return PreEditTrade(lobjUser, lblnAdmin, pobjParameters);
                    case "edittrade": return EditTrade(lobjUser, lblnAdmin, pobjParameters);
                    case "listtradenetposition": return TradeNetPosition(lobjUser, lblnAdmin, pobjParameters);
                    case "listmarginpositionnew": return MarginPositions(lobjUser, lblnAdmin, pobjParameters);
                    case "spanmargin": return SpanMargin(lobjUser, lblnAdmin, pobjParameters);
                    case "rptcolateral": return ExchangeLimits(lobjUser, lblnAdmin, pobjParameters);
                    case "pretransferuserdeposit": return PreTransferDeposit(lobjUser, lblnAdmin, pobjParameters);
                    case "transferuserdeposit": return TransferDeposit(lobjUser, lblnAdmin, pobjParameters);
                    case "viewmtmpercentage": return MarkToMarketSettings(pobjParameters);
                    case "addmtmpercentage": case "editmtmpercentage": return SaveMarkToMarket(pobjParameters, lstrKey, pstrServlet.StartsWith("Add", StringComparison.OrdinalIgnoreCase));
                    case "listmtmblockusers": return ListMtmBlockUsers(lobjUser, lblnAdmin);
                    case "deletemtmtradingright": return UnblockMtm(lblnAdmin, pobjParameters);
                    case "mtmsquareoffnew": return MtmSquareOff(lobjUser, lblnAdmin, pobjParameters);
                    case "editdp": if (lblnAdmin || ClientUser(lobjUser, false, pobjParameters) == lobjUser) return SaveAccount("UserDP", "UDPDPId", pobjParameters); break;
                    case "listuserloginmessages": return Generic("ListBroadcastMessage", lobjUser, lblnAdmin, pobjParameters, lstrKey);
                    case "deltadownload": return Masters.Delta(mobjStore, pobjParameters);
                    case "deltadownloadtrades": return DeltaTrades(lobjUser, pobjParameters);
                    case "deltadownloadmarginpositions": return DeltaMarginPositions(lobjUser, pobjParameters);
                    case "deltadownloadorders": return DeltaOrders(lobjUser, pobjParameters);
                    case "listarbitrageportfoliodetail": return ArbitragePortfolioDetails(pobjParameters, lstrKey);
                    case "listarbitragetransaction": return ArbitrageTransactions(pobjParameters["APID"]);
                    case "getlistofcashandfutureprice": return CashAndFuturePrices(pobjParameters["SecurityKeys"]);
                    case "userpindetails": return UserPinDetails(lobjUser, lblnAdmin, pobjParameters);
                    case "dataforfinchart": return FinChart(pobjParameters);
                    case "listtopgainer": case "listtoploser": case "listmostactivebyvolume": case "listmostactivebyvalue": case "listgappingupdowntoday":
                    case "liststocksgainingloosingmomentum": case "listbarreversal": case "listnew_52_week_highlow":
                        return Statistics(pstrServlet.ToLowerInvariant(), pobjParameters);
                    case "listindices": return ListIndices(pobjParameters);
                    case "preaddarbitragemarketwatch": return PreAddMarketWatch(lobjUser);
                    case "preeditarbitragemarketwatch": return PreEditMarketWatch(lobjUser, pobjParameters);
                    case "addarbitragemarketwatch": return SaveMarketWatch(lobjUser, pobjParameters, true);
                    case "editarbitragemarketwatch": return SaveMarketWatch(lobjUser, pobjParameters, false);
                    case "deletemarketwatch": return DeleteMarketWatch(lobjUser, pobjParameters);
                    case "listarbitragemarketwatch": return ListMarketWatch(lobjUser, pobjParameters);
                    case "addarbitragemarketwatchtokens": return AddMarketWatchTokens(lobjUser, pobjParameters);
                    case "setdefaultmarketwatchforuser": return SetDefaultMarketWatch(lobjUser, pobjParameters);
                    case "adddefaultmarketwatchsforuser": return AddDefaultMarketWatches(pobjParameters);
                    case "usersearch" when pobjParameters["MAXUSID"] != null: return ClientMasters(lobjUser, lblnAdmin, pobjParameters);
                    case "usersearch": return UserSearch(pobjParameters);
                    case "downloadcpmaster": return CPMaster();
                    case "viewcpcode": return ViewCPCode(pobjParameters);
                    case "savecpcode": return SaveCPCode(pobjParameters);
                    case "downloadtouchline": return TouchLine(lobjUser, pobjParameters);
                    case "feedback": return Feedback(lobjUser, pobjParameters);
                    case "adduseralertmessage": return AddUserAlertMessage(lobjUser, pobjParameters);
                    case "listuseralertmessage": return ListUserAlertMessage(lobjUser, lblnAdmin, pobjParameters);
                    case "listportfolio": return ListPortfolio(lobjUser, pobjParameters);
                    case "listuserstocks": return ListUserStocks(lobjUser, lblnAdmin, pobjParameters);
                    case "dpsquareoff": return DpSquareOff(lobjUser, lblnAdmin, pobjParameters);
                    case "resetuserkeymap": return ResetUserKeyMap(lobjUser, lblnAdmin, pobjParameters);
                    case "tellafriend": return TellAFriend(lobjUser, pobjParameters);
                    case "listnewrelease": return ListNewRelease();
                    case "editstatus": return EditStatus(lblnAdmin, pobjParameters);
                    case "listexchangeerror": return ListExchangeError(pobjParameters);
                    case "marketatglanceperiodical": return MarketAtGlancePeriodical(pobjParameters);
                    case "addaddress": case "editaddress": case "listgroups": case "addgroup": case "savegroupusers": case "listgroupusers": case "currentlyloggedinuser": case "listinteropprefexchange": case "editinteropprefexchange": case "profilesearch":
                    case "downloadnetpayfile": case "downloadpayout": case "downloaduserdeposittransactions": case "paymentreleasefile": case "downloaddprelease": case "getdmatdetails": case "listuserbank": case "edituserbank": case "edituserconfiguration": case "preedituserconfiguration": case "listuserconfigurations": case "addprofile": case "editprofile":
                        return AdminScreens(pstrServlet.ToLowerInvariant(), lobjUser, lblnAdmin, pobjParameters, lstrKey);
                    case "listauctions": return ListAuctions(pobjParameters);
                    case "getzalvitroauction": return AuctionDepth(pobjParameters);
                    case "turnoversummary": return TurnoverSummary(lobjUser, lblnAdmin, pobjParameters);
                    case "turnoverdetails": return TurnoverDetails(lobjUser, lblnAdmin, pobjParameters);
                    case "getzalrorosummary": return ZALROROSummary(lobjUser, pobjParameters);
                    case "listbulkorders_ofs": return OrderBook(lobjUser, lblnAdmin, pobjParameters);
                    case "editbulkofsorders": return EditBulkOFSOrders(lobjUser, lblnAdmin, pobjParameters);
                    case "getsipschemedetails": return SIPSchemeDetails(pobjParameters);
                    case "addsip": return AddSip(lobjUser, pobjParameters);
                    case "listactivitylog": return ListActivityLog(lobjUser, lblnAdmin, pobjParameters);
                    case "securitiessearch": case "getsecuritydetail": case "addsecurity": case "editsecurity": return Securities(pstrServlet.ToLowerInvariant(), pobjParameters);
                }
                if (CLIENT_REPORT.Contains(pstrServlet)) return ClientReport(pstrServlet, lobjUser, lblnAdmin, pobjParameters);
                string lstrAnswer = Administration(pstrServlet, lblnAdmin, pobjParameters, lstrKey);
                if (lstrAnswer != null) return lstrAnswer;
                if (pstrServlet.EndsWith("Search", StringComparison.OrdinalIgnoreCase) || (pstrServlet.StartsWith("List", StringComparison.OrdinalIgnoreCase) && (pstrServlet.IndexOf("Contract", StringComparison.OrdinalIgnoreCase) >= 0 || pstrServlet.IndexOf("Securit", StringComparison.OrdinalIgnoreCase) >= 0)))
                    return ContractSearch(pstrServlet, pobjParameters, lstrKey);
                return Generic(pstrServlet, lobjUser, lblnAdmin, pobjParameters, lstrKey);
            }
        }

        #region Login
        string Login(NameValueCollection pobjParameters)
        {
            string lstrLoginId = Parameter(pobjParameters, n => n.IndexOf("loginid", StringComparison.OrdinalIgnoreCase) >= 0 && n.IndexOf("key", StringComparison.OrdinalIgnoreCase) < 0);
            string lstrPassword = Parameter(pobjParameters, n => n.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0 && n.IndexOf("trans", StringComparison.OrdinalIgnoreCase) < 0);
            string lstrTransPassword = Parameter(pobjParameters, n => n.IndexOf("transactionpassword", StringComparison.OrdinalIgnoreCase) >= 0);
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(r => string.Equals(r["USLoginId"], lstrLoginId, StringComparison.OrdinalIgnoreCase));
            if (lobjUser == null || lobjUser["USPassword"] != lstrPassword) return BrokerServer.Answer.Failure("Invalid Login Id or Password");
            if (!string.IsNullOrEmpty(lstrTransPassword) && Field(lobjUser, "USTransactionPassword") != lstrTransPassword) return BrokerServer.Answer.Failure("Invalid Transaction Password");
            int lintStatus;
            if (Field(lobjUser, "USStatus") != "1") return BrokerServer.Answer.Failure("User " + lstrLoginId + " is " + (int.TryParse(Field(lobjUser, "USStatus"), out lintStatus) && lintStatus > 0 && lintStatus < USER_STATUS.Length ? USER_STATUS[lintStatus] : "not active"));
            string lstrKey = Guid.NewGuid().ToString("N");
            mobjSessions[lstrKey] = lobjUser;
            mobjLoginTimes[lstrKey] = Now();
            Dictionary<string, string> lobjDetails = Store.NewRow();
            foreach (string lstrName in LOGIN_DETAILS) lobjDetails[lstrName] = Field(lobjUser, lstrName);
            lobjDetails["UserId"] = lobjUser["USID"];
            lobjDetails["LoginKeyValue"] = lstrKey;
            lobjDetails["UserFirstName"] = Field(lobjUser, "USFirstName");
            lobjDetails["UserLastName"] = Field(lobjUser, "USLastName");
            lobjDetails["UserBackOfficeId"] = Field(lobjUser, "USBackOfficeId");
            lobjDetails["UserType"] = lobjUser["USType"];
            lobjDetails["TransactionPassword"] = Field(lobjUser, "USTransactionPassword").Length > 0 ? "1" : "0";
            return BrokerServer.Answer.Table("Login successful", LOGIN_DETAILS, new[] { lobjDetails });
        }

        /// <summary>
        /// The user of the login key that one of the parameters carries (the terminal posts it
        /// under its LoginKeyName), or null.
        /// </summary>
        Dictionary<string, string> SessionUser(NameValueCollection pobjParameters, out string pstrKey)
        {
            foreach (string lstrName in pobjParameters.AllKeys)
                foreach (string lstrValue in pobjParameters.GetValues(lstrName) ?? new string[0])
                    if (lstrValue != null && mobjSessions.ContainsKey(lstrValue))
                    {
                        pstrKey = lstrValue;
                        return mobjSessions[lstrValue];
                    }
            pstrKey = null;
            return null;
        }

        string ChangePassword(Dictionary<string, string> pobjUser, string pstrField, NameValueCollection pobjParameters)
        {
            string lstrNew = pobjParameters["PHPassword"] ?? "";
            if (Field(pobjUser, pstrField) != (pobjParameters["OldPassword"] ?? "")) return BrokerServer.Answer.Failure("Old password is wrong");
            if (lstrNew.Length == 0 || lstrNew != (pobjParameters["ConfirmPassword"] ?? lstrNew)) return BrokerServer.Answer.Failure("New password and confirmation differ");
            if (lstrNew == Field(pobjUser, pstrField)) return BrokerServer.Answer.Failure("New password must differ from the old one");
            pobjUser[pstrField] = lstrNew;
            mobjStore.Save();
            return BrokerServer.Answer.Success("Password changed");
        }
        #endregion

        #region Orders and trades
        string AddOrder(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjContract = Contract(pobjParameters["OEToken"], pobjParameters["OEDestination"] ?? pobjParameters["OESource"]);
            if (lobjContract == null) return BrokerServer.Answer.Failure("Contract " + pobjParameters["OEToken"] + " not found");
            string lstrSide = Side(pobjParameters["OEBuySellIndicator"]);
            decimal ldecVolume = Number(pobjParameters["OEVolume"]), ldecPrice = Number(pobjParameters["OEPrice"]);
            if (lstrSide == null) return BrokerServer.Answer.Failure("Buy or sell is missing");
            string lstrCheck = CheckOrder(pobjUser, lobjContract, lstrSide, ldecVolume, ldecPrice, null);
            if (lstrCheck != null) return BrokerServer.Answer.Failure(lstrCheck);
            Dictionary<string, string> lobjOrder = NewOrder(pobjUser, pobjParameters, lobjContract, lstrSide, ldecVolume, ldecPrice);
            if (pobjParameters["OEMarket"] == OFS_MARKET) lobjOrder["OEMarket"] = OFS_MARKET;
            Match(lobjContract);
            mobjStore.Save();
            return BrokerServer.Answer.Table("Order " + lobjOrder["OEOrderNumber"] + " " + lobjOrder["OEStatus"], ORDER_FIELDS, new[] { lobjOrder });
        }

        /// <summary>
        /// A pending order of the user (or of the client the request names) for the contract row's
        /// exchange, market, token, symbol and series, added to the Order table; the caller saves.
        /// </summary>
        Dictionary<string, string> NewOrder(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters, Dictionary<string, string> pobjContract, string pstrSide, decimal pdecVolume, decimal pdecPrice)
        {
            Dictionary<string, string> lobjOrder = Store.NewRow();
            long llngId = mobjStore.NextId("Order", "OEID");
            lobjOrder["OEID"] = llngId.ToString();
            lobjOrder["OEOrderNumber"] = (1000000000L + llngId).ToString();
            lobjOrder["OEUSID"] = pobjUser["USID"];
            lobjOrder["OEUSLOGINID"] = pobjUser["USLoginId"];
            string lstrClient = Parameter(pobjParameters, n => n.EndsWith("BackOfficeId", StringComparison.OrdinalIgnoreCase));
            lobjOrder["OEUSBackOfficeId"] = string.IsNullOrEmpty(lstrClient) ? Field(pobjUser, "USBackOfficeId") : lstrClient;
            lobjOrder["OESource"] = pobjContract["Exchange"];
            lobjOrder["OEMarket"] = pobjContract["Market"];
            lobjOrder["OEToken"] = pobjContract["Token"];
            lobjOrder["OESymbol"] = pobjContract["Symbol"];
            lobjOrder["OESeries"] = pobjContract["Series"];
            lobjOrder["OEBuySellIndicator"] = pstrSide;
            lobjOrder["OEVolume"] = Text(pdecVolume);
            lobjOrder["OEVolumeRemaining"] = Text(pdecVolume);
            lobjOrder["OEVolumeFilledToday"] = "0";
            lobjOrder["OEPrice"] = PriceText(pdecPrice, Field(pobjContract, "Market"));
            lobjOrder["OEStatus"] = PENDING;
            lobjOrder["OEProClientIndicator"] = pobjParameters["OEProClientIndicator"] ?? "1";
            lobjOrder["OEGTC"] = pobjParameters["GTC"] ?? "";
            KeepInstitutional(lobjOrder, pobjParameters);
            lobjOrder["OEEntryDateTime"] = lobjOrder["OELastModifiedDateTime"] = Now();
            mobjStore.Table("Order").Add(lobjOrder);
            return lobjOrder;
        }

        string EditOrder(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjOrder = FindOrder(pobjParameters["OEID"], pobjParameters["OEOrderNumber"]);
            if (lobjOrder == null || (!pblnAdmin && lobjOrder["OEUSID"] != pobjUser["USID"])) return BrokerServer.Answer.Failure("Order not found");
            if (lobjOrder["OEStatus"] != PENDING) return BrokerServer.Answer.Failure("Order " + lobjOrder["OEOrderNumber"] + " is " + lobjOrder["OEStatus"] + " and cannot be modified");
            Dictionary<string, string> lobjContract = Contract(lobjOrder["OEToken"], lobjOrder["OESource"]);
            decimal ldecVolume = pobjParameters["OEVolume"] != null ? Number(pobjParameters["OEVolume"]) : Number(lobjOrder["OEVolume"]);
            decimal ldecPrice = pobjParameters["OEPrice"] != null ? Number(pobjParameters["OEPrice"]) : Number(lobjOrder["OEPrice"]);
            string lstrCheck = CheckOrder(pobjUser, lobjContract, lobjOrder["OEBuySellIndicator"], ldecVolume, ldecPrice, lobjOrder);
            if (lstrCheck != null) return BrokerServer.Answer.Failure(lstrCheck);
            lobjOrder["OEVolume"] = lobjOrder["OEVolumeRemaining"] = Text(ldecVolume);
            lobjOrder["OEPrice"] = PriceText(ldecPrice, lobjOrder["OEMarket"]);
            if (pobjParameters["GTC"] != null) lobjOrder["OEGTC"] = pobjParameters["GTC"];
            lobjOrder["OELastModifiedDateTime"] = Now();
            Changed(lobjOrder);
            Match(lobjContract);
            mobjStore.Save();
            return BrokerServer.Answer.Table("Order " + lobjOrder["OEOrderNumber"] + " modified, " + lobjOrder["OEStatus"], ORDER_FIELDS, new[] { lobjOrder });
        }

        /// <summary>
        /// Cancels the pending orders whose ids (OEID, comma separated) or numbers are posted.
        /// </summary>
        string DeleteOrders(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<string> lobjDone = new List<string>(), lobjRefused = new List<string>();
            IEnumerable<string> lobjIds = (pobjParameters["OEID"] ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0);
            IEnumerable<string> lobjNumbers = (pobjParameters["OEOrderNumber"] ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0);
            foreach (Dictionary<string, string> lobjOrder in lobjIds.Select(i => FindOrder(i, null)).Concat(lobjNumbers.Select(n => FindOrder(null, n))))
            {
                if (lobjOrder == null) continue;
                if (lobjOrder["OEStatus"] == PENDING && (pblnAdmin || lobjOrder["OEUSID"] == pobjUser["USID"]))
                {
                    lobjOrder["OEStatus"] = CANCELLED;
                    lobjOrder["OEVolumeRemaining"] = "0";
                    lobjOrder["OELastModifiedDateTime"] = Now();
                    Changed(lobjOrder);
                    lobjDone.Add(lobjOrder["OEOrderNumber"]);
                }
                else lobjRefused.Add(lobjOrder["OEOrderNumber"]);
            }
            if (lobjDone.Count == 0) return BrokerServer.Answer.Failure("No pending order to cancel" + (lobjRefused.Count > 0 ? ": " + string.Join(",", lobjRefused) : ""));
            mobjStore.Save();
            return BrokerServer.Answer.Success("Cancelled " + string.Join(",", lobjDone) + (lobjRefused.Count > 0 ? "; not cancelled " + string.Join(",", lobjRefused) : ""));
        }

        /// <summary>
        /// Null when the order may stand, else why not: a volume that is not a positive multiple
        /// of the lot, a negative price or one off the tick, or a buy worth more than the user's
        /// available limit.
        /// </summary>
        string CheckOrder(Dictionary<string, string> pobjUser, Dictionary<string, string> pobjContract, string pstrSide, decimal pdecVolume, decimal pdecPrice, Dictionary<string, string> pobjReplaced)
        {
            decimal ldecLot = Math.Max(1, Number(Field(pobjContract, "LotSize"))) / Units(pobjContract), ldecTick = Number(Field(pobjContract, "TickSize"));
            if (pdecVolume <= 0 || pdecVolume % ldecLot != 0) return "Quantity must be a positive multiple of " + Text(ldecLot);
            if (pdecPrice < 0 || (ldecTick > 0 && pdecPrice % ldecTick != 0)) return "Price must be a multiple of " + Text(ldecTick);
            string lstrBlocked = pobjReplaced == null ? MtmRefusal(pobjUser, pobjContract, pstrSide, pdecVolume) : null;
            if (lstrBlocked != null) return lstrBlocked;
            Dictionary<string, string> lobjLimit = mobjStore.Table("RightLimit").FirstOrDefault(r => Field(r, "RLUSID") == pobjUser["USID"]);
            if (lobjLimit == null || pstrSide != "1") return null;
            decimal ldecValue = pdecVolume * Units(pobjContract) * (pdecPrice > 0 ? pdecPrice : Number(pobjContract["LastPrice"]));
            decimal ldecAvailable = LimitOf(lobjLimit) - Used(pobjUser["USID"], pobjReplaced);
            return ldecValue > ldecAvailable ? "Order value " + Text(ldecValue) + " exceeds the available limit " + Text(ldecAvailable) : null;
        }

        /// <summary>
        /// A limit's amount: the Total Turnover Limit that Add Limits posts (RLTurnoverLimit, in
        /// hundredths, the screen's AMOUNT_FACTOR), else (none, or the screen's zero) the seed's RLLimit.
        /// </summary>
        static decimal LimitOf(Dictionary<string, string> pobjLimit)
        {
            decimal ldecTurnover = Number(Field(pobjLimit, "RLTurnoverLimit")) / 100;
            return ldecTurnover > 0 ? ldecTurnover : Number(Field(pobjLimit, "RLLimit"));
        }

        /// <summary>
        /// The limit a user uses: the value of the pending buy orders (but the one being replaced)
        /// and of the open long positions at their value (B. Val less S. Val), of the exchange and market
        /// given (a blank one or "0", as the limits screen saves ALL: all).
        /// </summary>
        decimal Used(string pstrUserId, Dictionary<string, string> pobjReplaced, string pstrExchange = "", string pstrMarket = "")
        {
            decimal ldecUsed = 0;
            Func<string, string, bool> lobjIn = (e, m) => (pstrExchange == "" || pstrExchange == "0" || e == pstrExchange) && (pstrMarket == "" || pstrMarket == "0" || m == pstrMarket);
            foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order"))
                if (lobjOrder != pobjReplaced && lobjOrder["OEUSID"] == pstrUserId && lobjOrder["OEStatus"] == PENDING && lobjOrder["OEBuySellIndicator"] == "1" && lobjIn(lobjOrder["OESource"], Field(lobjOrder, "OEMarket")))
                {
                    decimal ldecPrice = Number(lobjOrder["OEPrice"]);
                    if (ldecPrice == 0) ldecPrice = Number(Contract(lobjOrder["OEToken"], lobjOrder["OESource"])["LastPrice"]);
                    ldecUsed += Number(lobjOrder["OEVolumeRemaining"]) * Units(Contract(lobjOrder["OEToken"], lobjOrder["OESource"])) * ldecPrice;
                }
            foreach (Dictionary<string, string> lobjPosition in PositionRows(pstrUserId))
                if (Number(lobjPosition["C/F Qty"]) > 0 && lobjIn(lobjPosition["EXCH"], lobjPosition["MKT"])) ldecUsed += Number(lobjPosition["B. Val"]) - Number(lobjPosition["S. Val"]);
            return ldecUsed;
        }

        /// <summary>
        /// The stand-in's matching rule: a pending order fills in full as soon as the contract's
        /// last price reaches it. A market order (price 0) fills at once at the last price; a buy
        /// limit fills when its price is at or above the last price, a sell limit when at or below,
        /// at the limit price. Each fill is a trade and its price the new last price, so the other
        /// pending orders of the contract are looked at again, oldest first.
        /// </summary>
        void Match(Dictionary<string, string> pobjContract)
        {
            bool lblnFilled = true;
            while (lblnFilled)
            {
                lblnFilled = false;
                decimal ldecLast = Number(pobjContract["LastPrice"]);
                foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order"))
                {
                    if (lobjOrder["OEStatus"] != PENDING || lobjOrder["OEToken"] != pobjContract["Token"] || lobjOrder["OESource"] != pobjContract["Exchange"]) continue;
                    if (lobjOrder["OEMarket"] == OFS_MARKET) continue;
                    decimal ldecPrice = Number(lobjOrder["OEPrice"]);
                    bool lblnBuy = lobjOrder["OEBuySellIndicator"] == "1";
                    if (ldecPrice != 0 && (lblnBuy ? ldecPrice < ldecLast : ldecPrice > ldecLast)) continue;
                    decimal ldecFill = ldecPrice == 0 ? ldecLast : ldecPrice;
                    Dictionary<string, string> lobjTrade = Store.NewRow();
                    long llngId = mobjStore.NextId("Trade", "TRID");
                    lobjTrade["TRID"] = llngId.ToString();
                    lobjTrade["TRNumber"] = (2000000000L + llngId).ToString();
                    lobjTrade["TROrderNumber"] = lobjOrder["OEOrderNumber"];
                    lobjTrade["TRUSID"] = lobjOrder["OEUSID"];
                    lobjTrade["TRUSBackOfficeId"] = lobjOrder["OEUSBackOfficeId"];
                    lobjTrade["TRSource"] = lobjOrder["OESource"];
                    lobjTrade["TRMarket"] = lobjOrder["OEMarket"];
                    lobjTrade["TRToken"] = lobjOrder["OEToken"];
                    lobjTrade["TRSymbol"] = lobjOrder["OESymbol"];
                    lobjTrade["TRSeries"] = lobjOrder["OESeries"];
                    lobjTrade["TRBuySellIndicator"] = lobjOrder["OEBuySellIndicator"];
                    lobjTrade["TRVolume"] = lobjOrder["OEVolumeRemaining"];
                    lobjTrade["TRPrice"] = PriceText(ldecFill, lobjOrder["OEMarket"]);
                    lobjTrade["TRTradeTime"] = Now();
                    KeepInstitutional(lobjOrder, lobjTrade);
                    mobjStore.Table("Trade").Add(lobjTrade);
                    lobjOrder["OEVolumeFilledToday"] = lobjOrder["OEVolume"];
                    lobjOrder["OEVolumeRemaining"] = "0";
                    lobjOrder["OEStatus"] = TRADED;
                    Changed(lobjOrder);
                    pobjContract["LastPrice"] = PriceText(ldecFill, pobjContract["Market"]);
                    lblnFilled = ldecFill != ldecLast;
                    if (lblnFilled) break;
                }
            }
        }

        /// <summary>
        /// A modified, cancelled or filled order takes the next OEID: the terminal keeps each state of
        /// an order as a row of its own (the newest row of an order number is the order) and its delta
        /// download (DeltaOrders) asks for the ids past the newest one stored. The order number stays;
        /// the other legs of a spread follow their first leg's.
        /// </summary>
        void Changed(Dictionary<string, string> pobjOrder)
        {
            string lstrOld = pobjOrder["OEID"], lstrNew = mobjStore.NextId("Order", "OEID").ToString();
            foreach (Dictionary<string, string> lobjLeg in mobjStore.Table("Order").Where(r => Field(r, "OESpreadId") == lstrOld)) lobjLeg["OESpreadId"] = lstrNew;
            pobjOrder["OEID"] = lstrNew;
        }

        Dictionary<string, string> FindOrder(string pstrId, string pstrNumber)
        {
            return mobjStore.Table("Order").FirstOrDefault(r => (!string.IsNullOrEmpty(pstrId) && r["OEID"] == pstrId) || (!string.IsNullOrEmpty(pstrNumber) && r["OEOrderNumber"] == pstrNumber));
        }

        /// <summary>
        /// The contract of the token, on that exchange when one of the token's contracts is there.
        /// </summary>
        Dictionary<string, string> Contract(string pstrToken, string pstrExchange)
        {
            List<Dictionary<string, string>> lobjContracts = mobjStore.Table("Contract").Where(r => r["Token"] == (pstrToken ?? "").Trim()).ToList();
            return lobjContracts.FirstOrDefault(r => r["Exchange"] == pstrExchange) ?? lobjContracts.FirstOrDefault();
        }

        /// <summary>
        /// The units that one of a volume's counts stands for: a lot of a currency contract (market 4,
        /// whose volumes the terminal counts in lots), a unit of any other. Values are volume x this x price.
        /// </summary>
        static decimal Units(Dictionary<string, string> pobjContract)
        {
            return pobjContract != null && Field(pobjContract, "Market") == "4" ? Math.Max(1, Number(Field(pobjContract, "LotSize"))) : 1;
        }

        /// <summary>
        /// The last price of the trade's scrip: the price feed's last one where it sends the scrip
        /// (PriceFeed.cs), else the contract's.
        /// </summary>
        decimal LastPrice(Dictionary<string, string> pobjTrade, Dictionary<string, string> pobjContract)
        {
            decimal ldecLast;
            lock (mobjFeedPrices) if (!mobjFeedPrices.TryGetValue(pobjTrade["TRToken"] + "^" + pobjTrade["TRSource"] + "^" + pobjTrade["TRMarket"], out ldecLast)) ldecLast = Number(pobjContract["LastPrice"]);
            return ldecLast;
        }
        #endregion

        #region Positions, limits, market by price
        /// <summary>
        /// Net positions of the user (all users for an administrator), one per client, exchange,
        /// market and token, computed from the trades and valued at the contract's last price;
        /// of the posted client only (USBackOfficeId, any case) when one is posted.
        /// </summary>
        IEnumerable<Dictionary<string, string>> Positions(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrUser = pblnAdmin ? Parameter(pobjParameters, n => n.Equals("USID", StringComparison.OrdinalIgnoreCase) || n.Equals("userId", StringComparison.OrdinalIgnoreCase)) : pobjUser["USID"];
            string lstrClient = (pobjParameters["USBackOfficeId"] ?? "").Trim();
            return PositionRows(string.IsNullOrEmpty(lstrUser) ? null : lstrUser).Where(r => lstrClient.Length == 0 || string.Equals(r["Client"], lstrClient, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// One row per user, client, exchange, market, token and product: the part of each trade
        /// that a conversion made CNC (TRCNCVolume) counts in the CNC row, the rest in the intraday
        /// row. C/F Av Pr is the break-even price (B. Val - S. Val) / C/F Qty, as the screens work it
        /// out; P/L is booked on the closed quantity, M2M is the rest of the value at the last price
        /// (the price feed's last one for a scrip that it sends, PriceFeed.cs). B/F Qty is the net of
        /// the trades of earlier days (brought forward), part of C/F Qty.
        /// </summary>
        List<Dictionary<string, string>> PositionRows(string pstrUserId)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            var lobjParts = mobjStore.Table("Trade").Where(t => pstrUserId == null || t["TRUSID"] == pstrUserId)
                .SelectMany(t => new[] { "N", "Y" }.Select(f => new { Trade = t, Cnc = f, Qty = f == "Y" ? Number(Field(t, "TRCNCVolume")) : Number(t["TRVolume"]) - Number(Field(t, "TRCNCVolume")) }))
                .Where(p => p.Qty != 0);
            foreach (var lobjGroup in lobjParts.GroupBy(p => p.Trade["TRUSID"] + "^" + p.Trade["TRUSBackOfficeId"] + "^" + p.Trade["TRSource"] + "^" + p.Trade["TRMarket"] + "^" + p.Trade["TRToken"] + "^" + p.Cnc))
            {
                Dictionary<string, string> lobjFirst = lobjGroup.First().Trade;
                bool lblnCnc = lobjGroup.First().Cnc == "Y";
                Dictionary<string, string> lobjContract = Contract(lobjFirst["TRToken"], lobjFirst["TRSource"]);
                decimal ldecUnits = Units(lobjContract), ldecBuyQty = 0, ldecBuyValue = 0, ldecSellQty = 0, ldecSellValue = 0, ldecBroughtForward = 0;
                foreach (var lobjPart in lobjGroup)
                {
                    decimal ldecQty = lobjPart.Qty, ldecValue = ldecQty * ldecUnits * Number(lobjPart.Trade["TRPrice"]);
                    if (lobjPart.Trade["TRBuySellIndicator"] == "1") { ldecBuyQty += ldecQty; ldecBuyValue += ldecValue; }
                    else { ldecSellQty += ldecQty; ldecSellValue += ldecValue; }
                    if (BroughtForward(lobjPart.Trade)) ldecBroughtForward += lobjPart.Trade["TRBuySellIndicator"] == "1" ? ldecQty : -ldecQty;
                }
                decimal ldecNet = ldecBuyQty - ldecSellQty;
                decimal ldecLast = LastPrice(lobjFirst, lobjContract);
                decimal ldecClosed = Math.Min(ldecBuyQty, ldecSellQty);
                decimal ldecBooked = ldecClosed == 0 ? 0 : ldecClosed * (ldecSellValue / ldecSellQty - ldecBuyValue / ldecBuyQty);
                decimal ldecTotal = ldecSellValue - ldecBuyValue + ldecNet * ldecUnits * ldecLast;
                int lintSegment = lobjFirst["TRMarket"] == "1" ? 1 : Field(lobjContract, "OptionType") == "CE" || Field(lobjContract, "OptionType") == "PE" ? 3 : 2;
                if (lblnCnc && lintSegment > 1) lintSegment += 5;
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["SELECT"] = lobjFirst["TRToken"];
                lobjRow["USERID"] = lobjFirst["TRUSID"];
                lobjRow["Dealer Id"] = Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == lobjFirst["TRUSID"]) ?? Store.NewRow(), "USLoginId");
                lobjRow["Client"] = lobjFirst["TRUSBackOfficeId"];
                lobjRow["EXCH"] = lobjFirst["TRSource"];
                lobjRow["MKT"] = lobjFirst["TRMarket"];
                lobjRow["Token"] = lobjFirst["TRToken"];
                lobjRow["Symbol"] = lobjFirst["TRSymbol"];
                lobjRow["Series"] = lobjFirst["TRSeries"];
                lobjRow["B. Qty"] = Text(ldecBuyQty);
                lobjRow["B. Val"] = Text(ldecBuyValue);
                lobjRow["S. Qty."] = Text(ldecSellQty);
                lobjRow["S. Val"] = Text(ldecSellValue);
                lobjRow["B/F Qty"] = Text(ldecBroughtForward);
                lobjRow["C/F Qty"] = Text(ldecNet);
                lobjRow["C/F Av Pr"] = PriceText(ldecNet == 0 ? 0 : Math.Round((ldecBuyValue - ldecSellValue) / ldecNet / ldecUnits, lobjFirst["TRMarket"] == "4" ? 4 : 2), lobjFirst["TRMarket"]);
                lobjRow["CMP"] = PriceText(ldecLast, lobjFirst["TRMarket"]);
                lobjRow["P/L"] = Text(Math.Round(ldecBooked, 2));
                lobjRow["M2M"] = Text(Math.Round(ldecTotal - ldecBooked, 2));
                lobjRow["Intra/CNC"] = lblnCnc ? "CNC" : "INTRA";
                lobjRow["Intra/CNC Flag"] = lblnCnc ? "Y" : "N";
                lobjRow["Unique Identifier"] = lobjFirst["TRToken"] + "^" + lobjFirst["TRSource"] + "^" + lobjFirst["TRMarket"] + "^" + lintSegment + "^" + lobjRow["USERID"] + "^" + (lblnCnc ? "Y" : "N") + "^" + lobjRow["Dealer Id"];
                lobjRow["CMP Identifier"] = lobjFirst["TRToken"] + "^" + lobjFirst["TRSource"] + "^" + lobjFirst["TRMarket"];
                lobjRows.Add(lobjRow);
            }
            return lobjRows;
        }

        /// <summary>
        /// Closes the open positions (of the posted token only, when one is posted) with market
        /// orders of the opposite side, which fill by the matching rule.
        /// </summary>
        string SquareOff(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrToken = Parameter(pobjParameters, n => n.EndsWith("Token", StringComparison.OrdinalIgnoreCase) || n.Equals("CMP Identifier", StringComparison.OrdinalIgnoreCase));
            List<string> lobjDone = new List<string>();
            foreach (Dictionary<string, string> lobjPosition in Positions(pobjUser, pblnAdmin, pobjParameters).ToList())
            {
                decimal ldecNet = Number(lobjPosition["C/F Qty"]);
                if (ldecNet == 0 || (!string.IsNullOrEmpty(lstrToken) && lstrToken != lobjPosition["Token"] && lstrToken != lobjPosition["CMP Identifier"])) continue;
                Dictionary<string, string> lobjOwner = mobjStore.Table("User").First(u => u["USID"] == lobjPosition["USERID"]);
                NameValueCollection lobjOrder = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
                lobjOrder["OEToken"] = lobjPosition["Token"];
                lobjOrder["OEDestination"] = lobjPosition["EXCH"];
                lobjOrder["OEBuySellIndicator"] = ldecNet > 0 ? "2" : "1";
                lobjOrder["OEVolume"] = Text(Math.Abs(ldecNet));
                lobjOrder["OEPrice"] = "0";
                lobjOrder["USBackOfficeId"] = lobjPosition["Client"];
                string lstrAnswer = AddOrder(lobjOwner, lobjOrder);
                SquaredOffAs(lobjPosition, lstrAnswer);
                lobjDone.Add(lobjPosition["Symbol"] + (lstrAnswer.StartsWith("0|") ? " squared off" : ": " + lstrAnswer.Split('|')[1]));
            }
            return lobjDone.Count == 0 ? BrokerServer.Answer.Failure("No open position") : BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }

        /// <summary>
        /// Limit, used (of the limit's exchange and market) and available per limit (a trader's own); the
        /// margin summary's (posted) of the client whose login id or back office id it posts
        /// (USLOGINID, USBackOfficeId), all with none. Key (back office id^login id), Exchange and
        /// Market (the limit's) are how the margin summary finds a client's rows again.
        /// </summary>
        string Limits(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters = null)
        {
            string lstrLogin = pobjParameters == null ? "" : pobjParameters["USLOGINID"] ?? "", lstrClient = pobjParameters == null ? "" : pobjParameters["USBackOfficeId"] ?? "";
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjLimit in mobjStore.Table("RightLimit").Where(r => pblnAdmin || Field(r, "RLUSID") == pobjUser["USID"]))
            {
                Dictionary<string, string> lobjOwner = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == Field(lobjLimit, "RLUSID")) ?? Store.NewRow();
                if ((lstrLogin + lstrClient).Length > 0 && !string.Equals(lstrLogin, Field(lobjOwner, "USLoginId"), StringComparison.OrdinalIgnoreCase) && !string.Equals(lstrClient, Field(lobjOwner, "USBackOfficeId"), StringComparison.OrdinalIgnoreCase)) continue;
                decimal ldecUsed = Used(Field(lobjLimit, "RLUSID"), null, Field(lobjLimit, "RLExchange"), Field(lobjLimit, "RLMarket"));
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["USERID"] = Field(lobjLimit, "RLUSID");
                lobjRow["Key"] = Field(lobjOwner, "USBackOfficeId") + "^" + Field(lobjOwner, "USLoginId");
                lobjRow["Exchange"] = Field(lobjLimit, "RLExchange");
                lobjRow["Market"] = Field(lobjLimit, "RLMarket");
                lobjRow["Limit"] = Text(LimitOf(lobjLimit));
                lobjRow["Used"] = Text(ldecUsed);
                lobjRow["Available"] = Text(LimitOf(lobjLimit) - ldecUsed);
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", new[] { "USERID", "Key", "Exchange", "Market", "Limit", "Used", "Available" }, lobjRows);
        }

        /// <summary>
        /// One record laid out as the broadcast's market by price message shifted by six fields
        /// (exchange 2, market 3, token 4 of the message at 8, 9, 10): last price at 14, then five
        /// buy levels of quantity, price and orders from 21, five sell levels from 36, total buy
        /// and sell quantities at 51 and 52. The levels are the pending limit orders of the
        /// stand-in's book, best first.
        /// </summary>
        string MarketByPrice(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjContract = Contract(pobjParameters["marketbypricetoken"], pobjParameters["marketbypricesource"]);
            if (lobjContract == null) return BrokerServer.Answer.Failure("Contract " + pobjParameters["marketbypricetoken"] + " not found");
            string[] larrFields = new string[53];
            for (int lintField = 0; lintField < larrFields.Length; lintField++) larrFields[lintField] = "F" + lintField;
            Dictionary<string, string> lobjRow = Store.NewRow();
            lobjRow["F8"] = lobjContract["Exchange"];
            lobjRow["F9"] = lobjContract["Market"];
            lobjRow["F10"] = lobjContract["Token"];
            lobjRow["F14"] = lobjContract["LastPrice"];
            List<Dictionary<string, string>> lobjPending = mobjStore.Table("Order").Where(o => o["OEStatus"] == PENDING && o["OEToken"] == lobjContract["Token"] && o["OESource"] == lobjContract["Exchange"] && Number(o["OEPrice"]) > 0).ToList();
            foreach (bool lblnBuy in new[] { true, false })
            {
                var lobjLevels = lobjPending.Where(o => (o["OEBuySellIndicator"] == "1") == lblnBuy).GroupBy(o => Number(o["OEPrice"]))
                    .OrderBy(g => lblnBuy ? -g.Key : g.Key).Select(g => new { Price = g.Key, Qty = g.Sum(o => Number(o["OEVolumeRemaining"])), Orders = g.Count() }).ToList();
                int lintStart = lblnBuy ? 21 : 36;
                for (int lintLevel = 0; lintLevel < 5 && lintLevel < lobjLevels.Count; lintLevel++)
                {
                    lobjRow["F" + (lintStart + 3 * lintLevel)] = Text(lobjLevels[lintLevel].Qty);
                    lobjRow["F" + (lintStart + 3 * lintLevel + 1)] = Text(lobjLevels[lintLevel].Price);
                    lobjRow["F" + (lintStart + 3 * lintLevel + 2)] = lobjLevels[lintLevel].Orders.ToString();
                }
                lobjRow[lblnBuy ? "F51" : "F52"] = Text(lobjLevels.Sum(l => l.Qty));
            }
            return BrokerServer.Answer.Table("", larrFields, new[] { lobjRow });
        }
        #endregion

        #region Tables by name
        /// <summary>
        /// PreAdd/PreEdit/Add/Edit/Delete/List/View/Get + table name ("EditRoles" and
        /// "GetRoleDetails" name the table Role). PreEdit and the RECORD_DETAILS answer in the
        /// record layout, the rest as lists. Writes to the administration tables are for
        /// administrators. A row's id is its first field ending in "ID" (capitals first, so that
        /// "userbackofficeid" posted before FMID is not taken for it).
        /// </summary>
        string Generic(string pstrServlet, Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters, string pstrKey)
        {
            string lstrOperation = OPERATIONS.FirstOrDefault(o => pstrServlet.StartsWith(o, StringComparison.OrdinalIgnoreCase));
            if (lstrOperation == null || pstrServlet.Length == lstrOperation.Length) return BrokerServer.Answer.Failure("Unknown servlet " + pstrServlet);
            string lstrTable = pstrServlet.Substring(lstrOperation.Length);
            if (lstrTable.EndsWith("Details", StringComparison.OrdinalIgnoreCase) && lstrTable.Length > 7) lstrTable = lstrTable.Substring(0, lstrTable.Length - 7);
            if (!mobjStore.Tables.ContainsKey(lstrTable) && lstrTable.EndsWith("s") && mobjStore.Tables.ContainsKey(lstrTable.Substring(0, lstrTable.Length - 1))) lstrTable = lstrTable.Substring(0, lstrTable.Length - 1);
            List<Dictionary<string, string>> lobjRows = mobjStore.Table(lstrTable);
            // The last pair the terminal posts is its thick-client flag, no field of the table.
            Dictionary<string, string> lobjPosted = Store.NewRow();
            foreach (string lstrName in pobjParameters.AllKeys.Take(pobjParameters.Count - 1))
                if (!string.IsNullOrEmpty(lstrName) && pobjParameters[lstrName] != pstrKey) lobjPosted[lstrName] = pobjParameters[lstrName];
            List<string> lobjNames = lobjRows.SelectMany(r => r.Keys).Concat(lobjPosted.Keys).ToList();
            string lstrId = ROW_IDS.ContainsKey(lstrTable) ? ROW_IDS[lstrTable] : lobjNames.FirstOrDefault(n => n.EndsWith("ID", StringComparison.Ordinal)) ?? lobjNames.FirstOrDefault(n => n.EndsWith("ID", StringComparison.OrdinalIgnoreCase)) ?? "ID";
            // A row posted with its user's back office id and a blank user id field (RLUSID) gets that user's id.
            Dictionary<string, string> lobjOwner = OwnerOf(lobjPosted);
            foreach (string lstrUserField in lobjPosted.Keys.Where(n => n.Length > 4 && n.EndsWith("USID", StringComparison.OrdinalIgnoreCase) && lobjPosted[n] == "" && lobjOwner != null).ToList())
                lobjPosted[lstrUserField] = lobjOwner["USID"];
            bool lblnWrite = lstrOperation == "Add" || lstrOperation == "Edit" || lstrOperation == "Delete";
            if (lblnWrite && !pblnAdmin && ADMIN_TABLES.Contains(lstrTable)) return BrokerServer.Answer.Failure("Only an administrator may change " + lstrTable);
            switch (lstrOperation)
            {
                case "PreAdd":
                    return BrokerServer.Answer.Table("", Columns(lobjRows, lobjPosted), new Dictionary<string, string>[0]);
                case "Add":
                    Dictionary<string, string> lobjNew = Store.NewRow();
                    // The id of a table named in ROW_IDS comes first, the column its list opens a row by.
                    if (ROW_IDS.ContainsKey(lstrTable)) lobjNew[lstrId] = "";
                    foreach (KeyValuePair<string, string> lobjField in lobjPosted) lobjNew[lobjField.Key] = lobjField.Value;
                    lobjNew[lstrId] = mobjStore.NextId(lstrTable, lstrId).ToString();
                    lobjRows.Add(lobjNew);
                    mobjStore.Save();
                    if (RECORD_SAVES.Contains(lstrTable)) return BrokerServer.Answer.Saved(lstrTable + " added", lobjNew[lstrId], RowState(lobjNew));
                    return BrokerServer.Answer.Table(lstrTable + " added", Columns(lobjRows, lobjPosted), new[] { lobjNew });
                case "Edit":
                    Dictionary<string, string> lobjRow = lobjRows.FirstOrDefault(r => Field(r, lstrId) == Field(lobjPosted, lstrId) && Field(lobjPosted, lstrId).Length > 0);
                    if (lobjRow == null) return BrokerServer.Answer.Failure(lstrTable + " " + Field(lobjPosted, lstrId) + " not found");
                    foreach (KeyValuePair<string, string> lobjField in lobjPosted) lobjRow[lobjField.Key] = lobjField.Value;
                    mobjStore.Save();
                    if (RECORD_SAVES.Contains(lstrTable)) return BrokerServer.Answer.Saved(lstrTable + " saved", lobjRow[lstrId], RowState(lobjRow));
                    return BrokerServer.Answer.Table(lstrTable + " saved", Columns(lobjRows, lobjPosted), new[] { lobjRow });
                case "Delete":
                    HashSet<string> lobjIds = new HashSet<string>(Field(lobjPosted, lstrId).Split(',').Select(s => s.Trim()).Where(s => s.Length > 0));
                    int lintRemoved = lobjRows.RemoveAll(r => lobjIds.Contains(Field(r, lstrId)));
                    if (lintRemoved == 0) return BrokerServer.Answer.Failure(lstrTable + " " + Field(lobjPosted, lstrId) + " not found");
                    mobjStore.Save();
                    return BrokerServer.Answer.Success(lintRemoved + " " + lstrTable + " deleted");
                case "PreEdit":
                    // A row kept under a back office id alone (a risk preference) gives it under USLOGINID
                    // too, the field that the risk preference's edit fills its back office box from.
                    List<Dictionary<string, string>> lobjFound = Filter(lobjRows, pobjParameters, pstrKey).Select(r => new Dictionary<string, string>(r, StringComparer.OrdinalIgnoreCase)).ToList();
                    foreach (Dictionary<string, string> lobjFoundRow in lobjFound.Where(r => r.ContainsKey("USBackOfficeId") && !r.ContainsKey("USLOGINID")))
                        lobjFoundRow["USLOGINID"] = lobjFoundRow["USBackOfficeId"];
                    return BrokerServer.Answer.Record("", Columns(lobjFound, Store.NewRow()), lobjFound);
            }
            if (RECORD_DETAILS.Contains(pstrServlet))
                return BrokerServer.Answer.Record("", Columns(lobjRows, Store.NewRow()), Filter(lobjRows, pobjParameters, pstrKey));
            return Rows(lobjRows, pobjParameters, pstrKey);
        }

        /// <summary>
        /// The user whose back office id or login id is the row's USBackOfficeId (the user search
        /// boxes take either), or null.
        /// </summary>
        Dictionary<string, string> OwnerOf(Dictionary<string, string> pobjRow)
        {
            string lstrUser = Field(pobjRow, "USBackOfficeId");
            return lstrUser.Length == 0 ? null : mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase) || string.Equals(Field(u, "USLOGINID"), lstrUser, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// The row's own row state (its field ending in "RowState"), or "".
        /// </summary>
        static string RowState(Dictionary<string, string> pobjRow)
        {
            return pobjRow.Where(f => f.Key.EndsWith("RowState", StringComparison.OrdinalIgnoreCase)).Select(f => f.Value).FirstOrDefault() ?? "";
        }

        /// <summary>
        /// The rows whose fields equal every posted parameter of the same name with a value.
        /// </summary>
        string Rows(List<Dictionary<string, string>> pobjRows, NameValueCollection pobjParameters, string pstrKey)
        {
            return BrokerServer.Answer.Table("", Columns(pobjRows, Store.NewRow()), Filter(pobjRows, pobjParameters, pstrKey));
        }

        static IEnumerable<Dictionary<string, string>> Filter(IEnumerable<Dictionary<string, string>> pobjRows, NameValueCollection pobjParameters, string pstrKey)
        {
            List<Dictionary<string, string>> lobjRows = pobjRows.ToList();
            HashSet<string> lobjColumns = new HashSet<string>(lobjRows.SelectMany(r => r.Keys), StringComparer.OrdinalIgnoreCase);
            foreach (string lstrName in pobjParameters.AllKeys)
            {
                string lstrValue = lstrName == null ? null : pobjParameters[lstrName];
                if (lstrName == null || !lobjColumns.Contains(lstrName) || string.IsNullOrEmpty(lstrValue) || lstrValue == pstrKey) continue;
                HashSet<string> lobjValues = new HashSet<string>(lstrValue.Split(',').Select(s => s.Trim()), StringComparer.OrdinalIgnoreCase);
                lobjRows = lobjRows.Where(r => lobjValues.Contains(Field(r, lstrName))).ToList();
            }
            return lobjRows;
        }

        static IEnumerable<Dictionary<string, string>> Own(IEnumerable<Dictionary<string, string>> pobjRows, string pstrUserField, Dictionary<string, string> pobjUser, bool pblnAdmin)
        {
            return pblnAdmin ? pobjRows : pobjRows.Where(r => r[pstrUserField] == pobjUser["USID"]);
        }

        static List<string> Columns(IEnumerable<Dictionary<string, string>> pobjRows, Dictionary<string, string> pobjPosted)
        {
            return pobjRows.SelectMany(r => r.Keys).Concat(pobjPosted.Keys).Where(n => n.IndexOf("password", StringComparison.OrdinalIgnoreCase) < 0).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
        }
        #endregion

        #region Values
        static string Parameter(NameValueCollection pobjParameters, Func<string, bool> pobjName)
        {
            string lstrName = pobjParameters.AllKeys.FirstOrDefault(n => n != null && pobjName(n));
            return lstrName == null ? null : pobjParameters[lstrName];
        }

        static string Field(Dictionary<string, string> pobjRow, string pstrName)
        {
            string lstrValue;
            return pobjRow.TryGetValue(pstrName, out lstrValue) && lstrValue != null ? lstrValue : "";
        }

        /// <summary>
        /// "1" buy, "2" sell, null for anything else; B/S and BUY/SELL are taken too.
        /// </summary>
        static string Side(string pstrValue)
        {
            switch ((pstrValue ?? "").Trim().ToUpperInvariant())
            {
                case "1": case "B": case "BUY": return "1";
                case "2": case "S": case "SELL": return "2";
            }
            return null;
        }

        static decimal Number(string pstrValue)
        {
            decimal ldecValue;
            return decimal.TryParse((pstrValue ?? "").Trim(), NumberStyles.Float, INVARIANT, out ldecValue) ? ldecValue : 0;
        }

        static string Text(decimal pdecValue)
        {
            return pdecValue.ToString("0.##", INVARIANT);
        }

        /// <summary>
        /// A price as it is stored, to its fourth decimal: a currency's (market 4, tick 0.0025) with
        /// all four, as the terminal shows it.
        /// </summary>
        static string PriceText(decimal pdecPrice, string pstrMarket)
        {
            return pdecPrice.ToString(pstrMarket == "4" ? "0.0000" : "0.####", INVARIANT);
        }

        static string Now()
        {
            return DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", INVARIANT);
        }
        #endregion
    }
}
